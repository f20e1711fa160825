/*
 * Lists e-way bill units for an assessee and premise, optionally narrowed to one user, and also
 * lists the units assigned to a user. All reads go through the base select, using a WHERE entry in
 * a dictionary local to each call. The two GetUnitList overloads differ in how assessee and
 * premise reach the query: one writes named placeholders, the other writes the numbers directly.
 * Failures are logged and leave an empty DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_AssignEwaybillUnit_DALC : BaseDALC
    {
        /// <summary>
        /// Public copy of the application object, kept alongside the one handed to the base
        /// constructor.
        /// </summary>
        public GSTApplicatationClass obj_GSTApplicatationClass;
        public GST_AssignEwaybillUnit_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            this.obj_GSTApplicatationClass = obj_GSTApplicatationClass;
        }

        /// <summary>
        /// A UserId above zero adds an AND USERID filter; zero or below lists the units of all
        /// users, sorted by NAME.
        /// </summary>
        public DataSet GetUnitList(Int64 UserId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            Dictionary<string, string> logTable = hashDefault();

            try
            {
                string  condition = "";
                if (UserId > 0)
                {
                    condition = string.Format(" AND USERID= {0} ",UserId) ;                   
                }


                // ASSESSEEID and PREMISEID appear as the placeholders :ASSESSEEID and :PREMISEID,
                // and no values for them are set in this method.
                hashReplaceOrAdd(logTable, "WHERE", string.Format(@"WHERE ASSESSEEID =:ASSESSEEID 
                                               AND PREMISEID =:PREMISEID {0} ORDER BY NAME", condition));

                obj_DataSet = select(logTable, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }
            return obj_DataSet;
        }
       
        /// <summary>
        /// Takes the assessee and premise as plain numbers, and the overloads are told apart by
        /// argument count.
        /// </summary>
        public DataSet GetUnitList(long UserId, long assesseeId, long PremiseID, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            Dictionary<string, string> logTable = hashDefault();

            try
            {
                // A UserId of 0 gives every user's units sorted by NAME. Any other value, negative
                // included, filters by that USERID and adds no ORDER BY. For example (5, 2, 9)
                // gives WHERE ASSESSEEID =2  AND PREMISEID =9 AND USERID= 5.
                if (UserId == 0)
                {
                    hashReplaceOrAdd(logTable, "WHERE", string.Format("WHERE ASSESSEEID ={0}  AND PREMISEID ={1}   ORDER BY NAME", assesseeId, PremiseID));
                }
                else
                {
                    hashReplaceOrAdd(logTable, "WHERE", string.Format("WHERE ASSESSEEID ={0}  AND PREMISEID ={1} AND USERID= {2}", assesseeId, PremiseID, UserId));
                }

                obj_DataSet = select(logTable, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }
            return obj_DataSet;
        }

        /// <summary>
        /// Filters on USERID alone, with no assessee or premise condition; UserId 4 gives WHERE
        /// USERID =4.
        /// </summary>
        public DataSet GetDataGST_GetDataGST_AssignedUnit(Int64 UserId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            Dictionary<string, string> logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "WHERE", "WHERE USERID =" + UserId);
                obj_DataSet = select(logTable, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return obj_DataSet;
        }
    }
}
