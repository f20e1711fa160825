/*
 * Builds parameter strings for named database query objects and runs them in one batch to fetch
 * purchase-register invoice lists, record counts, trader codes and party details for one assessee,
 * premise, financial year and month. Each method replaces the shared lstQuery dictionary, adds one
 * entry per query object name, then passes the whole dictionary to obj_Sqlhelper.ExecuteDataSet
 * and returns the DataSet it gives back. Each value is a concatenation of the id and period values
 * with fixed separators. The transaction type chooses a leading tag, the configured database type
 * chooses which trader-code entries are added and their row-limit suffix, and the party-master
 * setting chooses a "GSTR2B_" prefix on party queries. Exceptions are logged and not rethrown, so
 * on failure callers get the DataSet created at the start of the method.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using BrasatiaException;
using System.Data.Common;
using GSTUtility;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// This function is used to fetch the purchase register invoice registered menu for composition dealer
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoiceslist_CompositionDealer(long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet so the method still returns a non-null object when
            // ExecuteDataSet throws and the assignment below never happens.
            DataSet ds = new DataSet();
            // lstQuery is an instance field shared by every method of this class. Replacing it
            // here drops entries left by an earlier call, which would otherwise be sent again, and
            // whose repeated keys would make Dictionary.Add throw ArgumentException.
            lstQuery = new Dictionary<string, string>();
            try
            {

                // Purchase register and book of accounts share one set of strings with an empty
                // leading part. The recon branch below uses the same layout with "RECON_got" in
                // front. Any other transaction type adds nothing, so ExecuteDataSet receives an
                // empty dictionary.
                if (obj_TransactionType == TransactionType.PurchageRegister || obj_TransactionType == TransactionType.BookOfAccounts)
                {
                    // The key is the enum member's name and the value is laid out as tag, month,
                    // comma, year, comma, assessee, colon, premise. For example, MonthId 4, Fyear
                    // 7, Assesseeid 12 and PremiseId 3 give "4,7,12:3".
                    lstQuery.Add(QueryObjectName.SELECTPURCHASEREGISTER_COMPOSITION_INVOICESLIST.ToString()
                         , string.Concat(
                                        "" //--1             
                                        , MonthId //--2
                                        , "," //--3
                                        , Fyear //--4
                                        , "," //--5
                                        , Assesseeid//--6
                                        , ":"//--7
                                        , PremiseId//--8
                                )
                       );

                    // The record-count query for the same invoice list takes the identical string,
                    // so a change to one layout has to be made to the other as well.
                    lstQuery.Add(QueryObjectName.SELECTINVOICESLIST_COMPOSITIONPURCHASEREGISTER_RECORDCOUNT.ToString()
                   , string.Concat(
                                  "" //--1             
                                  , MonthId //--2
                                  , "," //--3
                                  , Fyear //--4
                                  , "," //--5
                                  , Assesseeid//--6
                                  , ":"//--7
                                  , PremiseId//--8
                          )
                 );

                    // The database type picks the trader-code entries: SQL Server gets two, Oracle
                    // gets one, and any other type gets none. Both enums are cast to int, so the
                    // test compares their numeric values.
                    if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)ADataType.Sqlserver)
                    {
                        // Same layout as the invoice list with a trailing comma as the ninth part,
                        // giving "4,7,12:3," for the example values.
                        lstQuery.Add(QueryObjectName.SELECT2B_INVOICE_TRADERCODE.ToString()
                                         , string.Concat(
                                                "" //--1             
                                                , MonthId //--2
                                                , "," //--3
                                                , Fyear //--4
                                                , "," //--5
                                                , Assesseeid//--6
                                                , ":"//--7
                                                , PremiseId//--8
                                                , ","//--9
                                        )
                               );

                        // The ninth part is the text "limit 5", joined straight onto the premise
                        // id with no separator, giving "4,7,12:3limit 5" for the example values.
                        lstQuery.Add(QueryObjectName.SELECT2B_INVOICE_TRADERCODES_EXECUTESCALAR.ToString()
                                       , string.Concat(
                                                      "" //--1             
                                                      , MonthId //--2
                                                      , "," //--3
                                                      , Fyear //--4
                                                      , "," //--5
                                                      , Assesseeid//--6
                                                      , ":"//--7
                                                      , PremiseId//--8
                                                      , "limit 5"//--9
                                              )
                                     );
                    }
                    else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)ADataType.Oracle)
                    {
                        // For Oracle the ninth part is "and rownum <= 5 ", Oracle's row-number
                        // condition that caps a result at five rows. It gives "4,7,12:3and rownum
                        // <= 5 " for the example values. No executes-scalar entry is added in this
                        // branch.
                        lstQuery.Add(QueryObjectName.SELECT2B_INVOICE_TRADERCODE.ToString()
                                         , string.Concat(
                                                "" //--1             
                                                , MonthId //--2
                                                , "," //--3
                                                , Fyear //--4
                                                , "," //--5
                                                , Assesseeid//--6
                                                , ":"//--7
                                                , PremiseId//--8
                                                , "and rownum <= 5 " //--9
                                        )
                               );
                    }
                    // A local party master leaves the leading part empty. Any other setting puts
                    // "GSTR2B_" in front of the party-details string.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.LocalPartyMaster)
                    {
                        // Party details use a different order from the invoice queries: assessee,
                        // premise, year, month, then a tag. The "0" is joined directly onto the
                        // month, so the example values give "12,3,7,40".
                        lstQuery.Add(QueryObjectName.GETPARTYDETAILS_BY_MONTH_AND_TRANSACTIONTYPE.ToString()
                       , string.Concat(
                                       ""//--1
                                       , Assesseeid //--2
                                       , ","//--3
                                       , PremiseId //--4
                                       , ","//--5
                                       , Fyear//--6
                                       , ","//--7
                                       , MonthId //--8
                                       , "0"//--9                     
                               )
                      );
                    }
                    else
                    {
                        // Same order as the local branch but with the "GSTR2B_" prefix and the tag
                        // "0 " including a trailing space, giving "GSTR2B_12,3,7,40 " for the
                        // example values.
                        lstQuery.Add(QueryObjectName.GETPARTYDETAILS_BY_MONTH_AND_TRANSACTIONTYPE.ToString()
                      , string.Concat(
                                      "GSTR2B_" //--1
                                      , Assesseeid //--2
                                      , ","//--3
                                      , PremiseId //--4
                                      , ","//--5
                                      , Fyear//--6
                                      , ","//--7
                                      , MonthId //--8
                                      , "0 "//--9                     
                              )
                     );
                    }
                }
                else if (obj_TransactionType == TransactionType.Reconbilling || obj_TransactionType == TransactionType.PurchageRegister_Recon)
                {
                    // The recon types reuse every key from the first branch, so each key is still
                    // added at most once per call. Only the "RECON_got" lead differs, giving
                    // "RECON_got4,7,12:3" for the example values.
                    lstQuery.Add(QueryObjectName.SELECTPURCHASEREGISTER_COMPOSITION_INVOICESLIST.ToString()
                         , string.Concat(
                                        "RECON_got"//--1             
                                        , MonthId //--2
                                        , "," //--3
                                        , Fyear //--4
                                        , "," //--5
                                        , Assesseeid//--6
                                        , ":"//--7
                                        , PremiseId//--8
                                )
                       );

                    // The count query again takes the same string as the invoice list, with the
                    // recon lead.
                    lstQuery.Add(QueryObjectName.SELECTINVOICESLIST_COMPOSITIONPURCHASEREGISTER_RECORDCOUNT.ToString()
                   , string.Concat(
                                  "RECON_got"//--1             
                                  , MonthId //--2
                                  , "," //--3
                                  , Fyear //--4
                                  , "," //--5
                                  , Assesseeid//--6
                                  , ":"//--7
                                  , PremiseId//--8
                          )
                 );

                    // Same database split as the first branch: two trader-code entries for SQL
                    // Server, one for Oracle, none otherwise.
                    if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)ADataType.Sqlserver)
                    {
                        lstQuery.Add(QueryObjectName.SELECT2B_INVOICE_TRADERCODE.ToString()
                                         , string.Concat(
                                                "RECON_got" //--1             
                                                , MonthId //--2
                                                , "," //--3
                                                , Fyear //--4
                                                , "," //--5
                                                , Assesseeid//--6
                                                , ":"//--7
                                                , PremiseId//--8
                                                , ","//--9
                                        )
                               );

                        // With the recon lead, the example values give "RECON_got4,7,12:3limit 5".
                        lstQuery.Add(QueryObjectName.SELECT2B_INVOICE_TRADERCODES_EXECUTESCALAR.ToString()
                                       , string.Concat(
                                                      "RECON_got" //--1             
                                                      , MonthId //--2
                                                      , "," //--3
                                                      , Fyear //--4
                                                      , "," //--5
                                                      , Assesseeid//--6
                                                      , ":"//--7
                                                      , PremiseId//--8
                                                      , "limit 5"//--9
                                              )
                                     );
                    }
                    else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)ADataType.Oracle)
                    {
                        // With the recon lead, the example values give "RECON_got4,7,12:3and
                        // rownum <= 5 ". As before, Oracle gets no executes-scalar entry.
                        lstQuery.Add(QueryObjectName.SELECT2B_INVOICE_TRADERCODE.ToString()
                                         , string.Concat(
                                                "RECON_got" //--1             
                                                , MonthId //--2
                                                , "," //--3
                                                , Fyear //--4
                                                , "," //--5
                                                , Assesseeid//--6
                                                , ":"//--7
                                                , PremiseId//--8
                                                , "and rownum <= 5 " //--9
                                        )
                               );
                    }

                    // Same party-master choice as the first branch. Only the tag at the end
                    // changes.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.LocalPartyMaster)
                    {
                        // "RECON_got_" takes the place of "0" and is joined straight onto the
                        // month, so the example values give "12,3,7,4RECON_got_".
                        lstQuery.Add(QueryObjectName.GETPARTYDETAILS_BY_MONTH_AND_TRANSACTIONTYPE.ToString()
                       , string.Concat(
                                       ""//--1
                                       , Assesseeid //--2
                                       , ","//--3
                                       , PremiseId //--4
                                       , ","//--5
                                       , Fyear//--6
                                       , ","//--7
                                       , MonthId //--8
                                       , "RECON_got_" //--9                   
                               )
                      );
                    }
                    else
                    {
                        // The prefixed form for the recon types, giving
                        // "GSTR2B_12,3,7,4RECON_got_" for the example values.
                        lstQuery.Add(QueryObjectName.GETPARTYDETAILS_BY_MONTH_AND_TRANSACTIONTYPE.ToString()
                      , string.Concat(
                                      "GSTR2B_" //--1
                                      , Assesseeid //--2
                                      , ","//--3
                                      , PremiseId //--4
                                      , ","//--5
                                      , Fyear//--6
                                      , ","//--7
                                      , MonthId //--8
                                      , "RECON_got_" //--9                   
                              )
                     );
                    }
                }

                // All entries built above go to the helper in one call, together with this
                // instance. webexception is passed by reference to the helper, and this method
                // never assigns it.
                ds = obj_Sqlhelper.ExecuteDataSet(this, lstQuery, ref webexception);
                logger.Info(BrasatiaError, "EXEC Stored procedure End");
            }
            catch (Exception ex)
            {
                // Any exception from building or running the queries lands here. It is written to
                // the log and not rethrown, and webexception is left as the helper left it.
                logger.Info(BrasatiaError, "EXEC Stored procedure Error");
                logger.Error(BrasatiaError, Utility.physicalException(ex));
            }
            // When the helper threw, this is still the DataSet created at the start, so a caller
            // only learns of the failure through the log or webexception.
            return ds;
        }

        /// <summary>
        /// This function is used to get the filter party for the perticular month
        /// </summary>
        /// <param name="AsseseeId"></param>
        /// <param name="Premiseid"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetPartyWithInvoice(double AsseseeId, double Premiseid, int Fyear, int Monthid, TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Same fallback as the invoice-list method: a fresh DataSet that is returned unchanged
            // if the query run throws.
            DataSet ds = new DataSet();
            // Resetting the shared field keeps entries from another method's earlier call out of
            // this batch.
            lstQuery = new Dictionary<string, string>();
            try
            {
                // Only purchase register and book of accounts add an entry. Both branches build
                // the same key and strings. Any other type leaves the dictionary empty before it
                // is executed.
                if (TransactionType.PurchageRegister == obj_TransType)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.LocalPartyMaster)
                    {
                        // The ids are double here, so string.Concat formats them with the current
                        // culture. Whole values print without a decimal point, so assessee 12,
                        // premise 3, year 7 and month 4 give "12,3,7,4". Unlike the party-details
                        // query, no tag follows the month.
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE.ToString()
                       , string.Concat(
                                       "" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                    else
                    {
                        // Any other party-master setting prefixes the same string, giving
                        // "GSTR2B_12,3,7,4" for the example values.
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE.ToString()
                       , string.Concat(
                                       "GSTR2B_" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                }
                else if (TransactionType.BookOfAccounts == obj_TransType)
                {
                    // Book of accounts repeats the purchase-register key and both strings exactly,
                    // so both types fetch the same data.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.LocalPartyMaster)
                    {
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE.ToString()
                       , string.Concat(
                                       "" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                    else
                    {
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE.ToString()
                       , string.Concat(
                                       "GSTR2B_" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                }
                // The dictionary holds one entry here, or none for other transaction types.
                ds = obj_Sqlhelper.ExecuteDataSet(this, lstQuery, ref webexception);
                logger.Info(BrasatiaError, "EXEC Stored procedure End");
            }
            catch (Exception ex)
            {
                // Same log-and-swallow handling as the invoice-list method. The DataSet from the
                // start is returned.
                logger.Info(BrasatiaError, "EXEC Stored procedure Error");
                logger.Error(BrasatiaError, Utility.physicalException(ex));
            }
            // On success this is the helper's DataSet. On failure it is the one created at the
            // start of the method.
            return ds;
        }


        /// <summary>
        /// Fetches the parties with invoices for a month, in the same way and with the same
        /// parameter strings as GetPartyWithInvoice. The only difference is that the
        /// purchase-register branch uses the composition query object. The book-of-accounts branch
        /// keeps the non-composition key, so its result is the same as from GetPartyWithInvoice.
        /// </summary>
        public DataSet GetPartyWithInvoice_Composition(double AsseseeId, double Premiseid, int Fyear, int Monthid,TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Replaced for the same reason as in the other methods: the field is shared, and stale
            // keys would be re-sent or would clash on Add.
            lstQuery = new Dictionary<string, string>();
            try
            {
                // Transaction types other than these two add no entry, and the helper then runs
                // with an empty dictionary.
                if (TransactionType.PurchageRegister == obj_TransType)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.LocalPartyMaster)
                    {
                        // The string is identical to GetPartyWithInvoice's ("12,3,7,4" for the
                        // example values). Only the query object key changes, to the _COMPOSITION
                        // name.
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE_COMPOSITION.ToString()
                       , string.Concat(
                                       "" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                    else
                    {
                        // The prefixed form for a non-local party master, "GSTR2B_12,3,7,4" for
                        // the example values, under the composition key.
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE_COMPOSITION.ToString()
                       , string.Concat(
                                       "GSTR2B_" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                }
                else if (TransactionType.BookOfAccounts == obj_TransType)
                {
                    // Book of accounts here uses PARTYWITHINVOICEWITHREVERSECHARGE, not the
                    // composition key, with the same empty or "GSTR2B_" lead chosen by the
                    // party-master setting.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.LocalPartyMaster)
                    {
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE.ToString()
                       , string.Concat(
                                       "" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                    else
                    {
                        lstQuery.Add(QueryObjectName.PARTYWITHINVOICEWITHREVERSECHARGE.ToString()
                       , string.Concat(
                                       "GSTR2B_" //--1                
                                       , AsseseeId //--2
                                       , ","  //--3
                                       , Premiseid //--4
                                       , ","  //--5
                                       , Fyear //--6
                                       , ","  //--7
                                       , Monthid //--8                  
                               )
                      );
                    }
                }
                // A single-entry batch, or an empty one for other transaction types, runs through
                // the same helper call as the other methods.
                ds = obj_Sqlhelper.ExecuteDataSet(this, lstQuery, ref webexception);
                logger.Info(BrasatiaError, "EXEC Stored procedure End");
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed, and webexception is left as the helper set it.
                logger.Info(BrasatiaError, "EXEC Stored procedure Error");
                logger.Error(BrasatiaError, Utility.physicalException(ex));
            }
            // On failure the caller receives the DataSet created at the start of the method.
            return ds;
        }

    }

}
