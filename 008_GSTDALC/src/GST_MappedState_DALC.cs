/*
 * Returns all mapped-state rows by sending the operation name "SelectAll" under the "Operation"
 * key through OBJWEBTEL. An exception is traced and saved on WebtelError, and the caller then
 * receives an empty DataSet.
 */
using System;
using System.Data;
using System.Collections.Generic;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_MappedState_DALC : StatementDALC
    {

        /// <summary>
        /// Reassigned by GetParameters on every GetData call, so it holds only the latest request.
        /// </summary>
        Dictionary<string, string> htParam;
        /* Constructor Function */
        public GST_MappedState_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        { }

        public DataSet GetData(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            htParam = GetParameters();
            try
            {
                htParam.Add("Operation", "SelectAll");
                ds = OBJWEBTEL.ExecuteDataSet(this, htParam, ref webexception);

                GSTApplicatationClass.saveTrace(this.WebtelError, "Exiting GST_MappedState_DALC Bussiness");
            }
            catch (Exception Ex)
            {
                GSTApplicatationClass.saveTrace(this.WebtelError, "Error in GST_MappedState_DALC Bussiness");
                ErrorHandlers.saveError(this.WebtelError, ErrorHandlers.GetWebtelExceptionFromExceptionObject(Ex));
            }
            return ds;
        }
    }
}
