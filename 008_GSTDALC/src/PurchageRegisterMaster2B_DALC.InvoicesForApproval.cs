/*
 * Builds a set of named SQL SELECT statements for one assessee, premises, return year and month,
 * then runs them together in one GetDataset call and returns the resulting DataSet. The master
 * statements and the line statements are built on every call, and the ISD flag picks which pair of
 * tables they read. The transaction statements come from nested tests of Fyear and Monthid against
 * named constants, and some of them look back to Fyear - 1 or to an earlier month. Every statement
 * is stored in the shared lstQuery dictionary first, so all the branches must finish before that
 * single GetDataset call. Any exception is logged and swallowed, and the caller then gets the
 * empty DataSet created at the start unless GetDataset had already returned.
 */
using System;
using System.Data;
using System.Collections.Generic;
using BrasatiaException;
using GSTEntity;
using ImportToOracle;
using GSTEntity.Form2BModification;


namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
       
        /// <summary>
        /// AsseseeId and Premiseid are concatenated as text into the condition of every statement.
        /// Fyear and Monthid both filter rows and decide which statements are built. IsISD equal to
        /// NumericConstants.ONE selects the ISD master and line tables. webexception is only handed
        /// on to GetDataset. Exceptions raised while the statements are built go to the log and are
        /// not written into it, so the caller learns of them only through the returned DataSet.
        /// </summary>
        public DataSet GetInvoicelistForApproval(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            // Created before the try so that the catch path still returns a DataSet. If anything
            // throws before GetDataset returns, the caller receives this instance, which has no
            // tables.
            DataSet ResultDataSet = new DataSet();
                     
            // lstQuery is a member declared outside this method, so each call replaces the
            // dictionary the previous call left there, and calls on the same object share it. Keys
            // must be unique within one call. Dictionary.Add throws ArgumentException on a
            // repeated key, the catch below swallows it, and the batch of statements is then never
            // run.
            lstQuery = new Dictionary<string, string>();
            try
            {
                // The flag chooses the master and line tables. IsISD equal to ONE reads ISDPRMST
                // and ISDPRLN, and any other value reads IPRMST and IPRLN. Both branches store
                // their statements under the same keys, QUERY40 and QUERY41, so exactly one pair
                // is added on every call.
                if (IsISD == Convert.ToInt32(NumericConstants.ONE))
                {

                    #region     " ISD Table"

                    // string.Format fills the template that FormateSelectQueryS returns for the
                    // given name, using three arguments: the column text, the table and the
                    // condition text. The values are joined straight into the condition by
                    // string.Concat. An AsseseeId of 101, for example, appears as 101 right after
                    // the assessee field, EQUALS and ISD_QUERY_NO_61. The ISD master condition has
                    // no TAX_PAYABLE part.
                    lstQuery.Add("QUERY40", string.Format(FormateSelectQueryS("ISDPRMST"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                            ".PR_ACK_NO"), OracleTable.ISDPRMST, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61,
                            AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61,
                            Fyear, " AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid)));
                    // Reads line rows for the same assessee, premises, year and month. The column
                    // text adds PREMISES_PURCHASE_INVOICE_ID to the two key fields, and
                    // ISD_QUERY_NO_62 precedes each value where QUERY40 uses ISD_QUERY_NO_61.
                    lstQuery.Add("QUERY41", string.Format(FormateSelectQueryS("ISDPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA,
                            OracleField.PREMISES_CODE, CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.ISDPRLN,
                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS,
                            NumericConstants.ISD_QUERY_NO_62, Fyear, " AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid)));
                    #endregion


                }
                else
                {
                    #region     " IPR Table"
                    // The IPR master condition starts like the ISD one, but ISD_QUERY_NO_62
                    // precedes the year. It then appends a TAX_PAYABLE part that carries Monthid
                    // and ends with the literal holding TAX_PAYABLE=0.00 and a closing
                    // parenthesis.
                    lstQuery.Add("QUERY40", string.Format(FormateSelectQueryS("IPRMST"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                        ".PR_ACK_NO"), OracleTable.IPRMST, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND,
                        OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS,
                        NumericConstants.ISD_QUERY_NO_62, Fyear, "  AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid, CommaCharacters.AND,
                        OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Monthid, string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00)"))));


                    // Stores the IPR lines under the same key, QUERY41, that the ISD branch uses.
                    // The condition matches the IPR master's, but ISD_QUERY_NO_62 precedes every
                    // value.
                    lstQuery.Add("QUERY41", string.Format(FormateSelectQueryS("IPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                        CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.IPRLN, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62,
                        AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid, CommaCharacters.AND,
                        OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, "  AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS,
                        NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Monthid,
                        string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00)"))));

                    #endregion
                }

                #region " PR Table"

                // The PRMST2B master statement is added whatever the inputs are, outside both flag
                // branches. So even when no transaction branch below matches, the batch still
                // holds QUERY40, QUERY41 and QUERY. Its template gets five arguments, and the two
                // key fields and the PR_ACK_NO suffix are passed separately instead of as one
                // column text. string.Format throws FormatException if a template asks for an
                // index beyond the arguments given.
                lstQuery.Add("QUERY", string.Format(FormateSelectQueryS("PRMST2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, ".PR_ACK_NO", OracleTable.PRMST2B,
                    string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                    CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62,
                    Fyear, " AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid)));

                #endregion

                // The ISD transaction block runs only when IsISD equals ONE and Fyear is at or
                // above TWENTY_THOUASND_THIRTEEN_TWENTY_NINE. Within that, a month that is neither
                // below FIVE nor above SEVEN is excluded unless Fyear is also above
                // TWENTY_THOUASND_THIRTEEN_THIRTY. When this whole test fails, the else-if further
                // down is tested instead.
                if (IsISD == Convert.ToInt32(NumericConstants.ONE) && Fyear >= Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN_TWENTY_NINE)
                    && (Monthid < Convert.ToInt32(NumericConstants.FIVE) || Monthid > Convert.ToInt32(NumericConstants.SEVEN) || Fyear > Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN_THIRTY)))
                {
                    // When Fyear equals TWENTY_THOUASND_THIRTEEN_TWENTY_NINE, the statements
                    // depend on THREE. Months above THREE get current-year ISD and PR transactions
                    // together with their lines. Months at or below THREE get only the PR pair,
                    // and only if they are also below FIVE.
                    if (Fyear == Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN_TWENTY_NINE))
                    {
                        // The four statements in this arm all filter on Fyear and Monthid as
                        // given. In the two transaction statements, TAX_TYPE_VALUE and
                        // RETURN_FROM_YEAR both carry Fyear.
                        if (Monthid > Convert.ToInt32(NumericConstants.THREE))
                        {
                            #region " ISD Transaction"

                            // The transaction template takes four arguments: the two key fields,
                            // the table and the condition text. The key QUERYFOR2ndMonth is also
                            // added in the months-above-FIVE arm further down. The two sit on
                            // opposite sides of the Fyear test, so only one of them runs per call.
                            lstQuery.Add("QUERYFOR2ndMonth", string.Format(FormateSelectQueryS("ISDTRN"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.ISDTRN,
                                string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid,
                                CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, Fyear.ToString(), ")")));


                            // QUERY42 pairs the ISD lines with the transaction statement above.
                            // Here the value concatenated after TAX_PAYABLE is Fyear, whereas the
                            // IPR line statement near the top puts Monthid in that place.
                            lstQuery.Add("QUERY42", string.Format(FormateSelectQueryS("ISDPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.ISDPRLN, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Fyear.ToString(),
                                string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 )"))));

                            #endregion


                            #region " PR Transaction"

                            // Reads PR transactions for the same year and period. QUERYFOR1stMonth
                            // and QUERY3 are added in four arms of this ISD block. Those arms
                            // exclude each other through the Fyear test and two else-if chains, so
                            // each key is added at most once.
                            lstQuery.Add("QUERYFOR1stMonth", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid,
                                CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, Fyear.ToString(), ")")));


                            // Reads PRLN2B lines for the same period, with a condition shaped like
                            // QUERY42's. Only the template name and the table differ.
                            lstQuery.Add("QUERY3", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Fyear.ToString(),
                                string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 )"))));

                            #endregion
                        }
                        else if (Monthid < Convert.ToInt32(NumericConstants.FIVE))
                        {
                            #region " PR Transaction"

                            // Reached when Fyear equals TWENTY_THOUASND_THIRTEEN_TWENTY_NINE and
                            // Monthid is at or below THREE. It repeats the PR transaction and line
                            // statements of the arm above, under the same keys, but adds no ISD
                            // statements.
                            lstQuery.Add("QUERYFOR1stMonth", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid,
                                CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, Fyear.ToString(), ")")));


                            // The QUERY3 statements in this ISD block are built from the same
                            // text. Edits have to be repeated in each arm to keep them alike.
                            lstQuery.Add("QUERY3", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Fyear.ToString(),
                                string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 )"))));

                            #endregion
                        }
                    }
                    else
                    {
                        // For any other Fyear, a month strictly between THREE and FIVE looks back
                        // one year. With Fyear equal to Y, it reads the ISD transactions, ISD
                        // lines and PR transactions of Y - 1 under QUERYFOR3RDMONTH, QUERY43 and
                        // QUERY6. Because such a month is also below FIVE, it gets the
                        // current-period PR pair from the arm further down as well.
                        if (Monthid > Convert.ToInt32(NumericConstants.THREE) && Monthid < Convert.ToInt32(NumericConstants.FIVE))
                        {
                            #region " ISD Transaction"

                            lstQuery.Add("QUERYFOR3RDMONTH", string.Format(FormateSelectQueryS("ISDTRN"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.ISDTRN,
                                string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.TAX_PERIOD, NumericConstants.ISD_QUERY_NO_62, ")")));

                            // The previous-year ISD lines use the same Fyear - 1 for
                            // RETURN_FROM_YEAR, and no Monthid value is concatenated into this
                            // statement.
                            lstQuery.Add("QUERY43", string.Format(FormateSelectQueryS("ISDPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.ISDPRLN, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62,
                                Premiseid, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND,
                                OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, CommaCharacters.AND, OracleField.TAX_PAYABLE,
                                NumericConstants.ISD_QUERY_NO_62, string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 )"))));

                            #endregion

                            #region " PR Transaction"

                            // QUERY6 holds the previous-year PR transactions. This arm adds no PR
                            // lines statement for Fyear - 1.
                            lstQuery.Add("QUERY6", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                 string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                 CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                 NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, ")")));

                            #endregion
                        }

                            // This test follows the range check above and applies to
                            // months above FIVE.
                            if (Monthid > Convert.ToInt32(NumericConstants.FIVE))
                            {
                                #region " ISD Transaction"

                                // Reads current-year ISD transactions and lines under the same
                                // keys as the TWENTY_THOUASND_THIRTEEN_TWENTY_NINE arm, with
                                // identical text.
                                lstQuery.Add("QUERYFOR2ndMonth", string.Format(FormateSelectQueryS("ISDTRN"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.ISDTRN,
                                    string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                    CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                    NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid,
                                    CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, Fyear.ToString(), ")")));

                                lstQuery.Add("QUERY42", string.Format(FormateSelectQueryS("ISDPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                    CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.ISDPRLN, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                    NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                    CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH,
                                    CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Fyear.ToString(),
                                    string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 )"))));

                                #endregion
                            }

                        #region " PR Transaction"

                        // Months above FIVE and months below FIVE get identical PR statements.
                        // Monthid equal to FIVE matches neither test, and it fails the
                        // THREE-to-FIVE test above too, so for that month this ISD block adds no
                        // transaction statements at all.
                        if (Monthid > Convert.ToInt32(NumericConstants.FIVE))
                        {
                            lstQuery.Add("QUERYFOR1stMonth", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                 string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                 CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                 NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid,
                                 CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, Fyear.ToString(), ")")));


                            lstQuery.Add("QUERY3", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                 CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                 NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                 CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH,
                                 CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Fyear.ToString(),
                                 string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 )"))));
                        }
                        else if (Monthid < Convert.ToInt32(NumericConstants.FIVE))
                        {
                            // Uses the same text as the months-above-FIVE arm, so the split
                            // changes which months are served but not the statements built.
                            lstQuery.Add("QUERYFOR1stMonth", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                 string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                 CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                 NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Monthid,
                                 CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, Fyear.ToString(), ")")));


                            lstQuery.Add("QUERY3", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                 CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                 NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                 CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH,
                                 CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, Fyear.ToString(),
                                 string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 )"))));
                        }

                        #endregion
                    }
                }
                else if (IsISD == Convert.ToInt32(NumericConstants.ISD_QUERY_NO_61) && Fyear <= Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN_THIRTY))
                {
                    // This else-if is tested only when the ISD block above did not run. It adds
                    // QUERY23, which reads the ISD transactions of Fyear whose SUBMISSION_MODE is
                    // not 'F', with no month filter. It skips that statement only when Fyear
                    // differs from ISD_QUERY_NO_61 and Monthid lies from FIVE to SEVEN inclusive.
                    if (Fyear == Convert.ToInt32(NumericConstants.ISD_QUERY_NO_61) || Monthid < Convert.ToInt32(NumericConstants.FIVE) || Monthid > Convert.ToInt32(NumericConstants.SEVEN))
                    {
                        #region " ISD Transaction"

                        lstQuery.Add("QUERY23", string.Format(FormateSelectQueryS("ISDTRN"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.ISDTRN,
                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                            NumericConstants.ISD_QUERY_NO_61, Fyear, CommaCharacters.AND, OracleField.SUBMISSION_MODE, " != 'F') ")));

                        #endregion
                    }
                }



                // The PR statements from here on are added for every IsISD value other than
                // ISD_QUERY_NO_61, independently of the ISD block above. Whether both blocks run
                // in one call depends on how ONE compares with ISD_QUERY_NO_61.
                if (IsISD != Convert.ToInt32(NumericConstants.ISD_QUERY_NO_61))
                {
                    // When Fyear equals TWENTY_THOUASND_THIRTEEN_THIRTY, only months strictly
                    // between FIVE and SEVEN get current-period PR transactions and lines. Other
                    // months of that year fail this test and also the greater-than test below, so
                    // this block adds nothing for them.
                    if (Fyear == Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN_THIRTY) && Monthid > Convert.ToInt32(NumericConstants.FIVE) && Monthid < Convert.ToInt32(NumericConstants.SEVEN))
                    {


                        #region " PR Transaction"

                        // Unlike the ISD block's PR statements, TAX_PERIOD is compared with
                        // Monthid directly, and rows whose SUBMISSION_MODE is 'F' are left out.
                        lstQuery.Add("QUERPRTRN2B", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                            NumericConstants.ISD_QUERY_NO_61, Fyear, " AND ", OracleField.TAX_PERIOD, CommaCharacters.EQUALS, Monthid, CommaCharacters.AND, OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS,
                            "'F')")));

                        // The lines statement ends with SUBMISSION_MODE, NOT_EQUALS and then
                        // ISD_QUERY_NO_61, instead of the 'F' literal used by the transaction
                        // statement.
                        lstQuery.Add("QUERPRLN2B", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                            CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                            NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                            CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, "  AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS,
                            NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, " OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 ) AND ", OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61)));
                    

                        #endregion

                    }
                    else if (Fyear > Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN_THIRTY))
                    {
                        // For years above TWENTY_THOUASND_THIRTEEN_THIRTY the month selects up to
                        // three groups. Months at or above SEVEN get the current-period pair here,
                        // months strictly between THREE and FIVE also get a previous-year
                        // look-back, and months below FIVE get the current-period pair again
                        // further down. The at-or-above-SEVEN arm and the below-FIVE arm add the
                        // same keys, QUERPRTRN2B and QUERPRLN2B, in separate ifs, so a month
                        // passing both tests would throw on the second Add.
                        if (Monthid >= Convert.ToInt32(NumericConstants.SEVEN))
                        {
                            #region " PR Transaction"


                            // Uses the same text as the TWENTY_THOUASND_THIRTEEN_THIRTY arm above,
                            // under the same two keys.
                            lstQuery.Add("QUERPRTRN2B", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_61, Fyear, " AND ", OracleField.TAX_PERIOD, CommaCharacters.EQUALS, Monthid, CommaCharacters.AND, OracleField.SUBMISSION_MODE,
                                CommaCharacters.NOT_EQUALS, "'F')")));

                            lstQuery.Add("QUERPRLN2B", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS,
                                NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, "  AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62,
                                string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 ) AND ", OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61))));

                           

                                #endregion
                        }


                            #region " ISD and PR Transaction"

                            // Months strictly between THREE and FIVE also look back to the
                            // previous year, as the ISD branch above does.
                            if (Monthid > Convert.ToInt32(NumericConstants.THREE) && Monthid < Convert.ToInt32(NumericConstants.FIVE))
                            {

                                {
                                    #region " 2012-2013"

                                    // Both arms add the previous-year PR pair under
                                    // QUERERQUERYPRTRN2B and QUERERQUERYPRLN2B. Only the
                                    // TWENTY_THOUASND_THIRTEEN arm also adds a previous-year ISD
                                    // pair.
                                    if (Fyear == Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN))
                                    {
                                        #region " PR Transaction"

                                        // Fyear - 1 is computed in C# and concatenated twice, once
                                        // after TAX_TYPE_VALUE and once after TAX_PERIOD, so for
                                        // Fyear Y both conditions carry Y - 1.
                                        lstQuery.Add("QUERERQUERYPRTRN2B", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                            NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1).ToString(),
                                            CommaCharacters.AND, OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, "'F') ")));


                                        // The previous-year lines statement likewise puts Y - 1
                                        // after both RETURN_FROM_YEAR and RETURN_FROM_MONTH.
                                        lstQuery.Add("QUERERQUERYPRLN2B", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE, CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                            CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1).ToString(), CommaCharacters.AND,
                                            OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 ) AND ", OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61))));

                                        #endregion


                                        #region " ISD Transaction"
                                        // The key "QUERYISDTRN" is also added in the block further
                                        // down for Fyear TWENTY_THOUASND_THIRTEEN, but only for
                                        // months up to THREE or from FIVE to SEVEN, so the two
                                        // never add it in one call.
                                        lstQuery.Add("QUERYISDTRN", string.Format(FormateSelectQueryS("ISDTRN"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.ISDTRN,
                                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                            NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62,
                                            CommaCharacters.AND, OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, "'F')")));

                                        // Reads the ISD lines of Fyear - 1 with no month value. It
                                        // shares the QUERYISDPRLN key with the
                                        // TWENTY_THOUASND_THIRTEEN block at the end, which is
                                        // split by month in the same way as QUERYISDTRN.
                                        lstQuery.Add("QUERYISDPRLN", string.Format(FormateSelectQueryS("ISDPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE,
                                            CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.ISDPRLN, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62,
                                            string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 ) AND ", OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61))));


                                        #endregion
                                    }

                                    #endregion
                                    #region " After 2012-2013"
                                    else if (Fyear > Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN))
                                    {
                                        #region " PR Transaction"

                                        // Matches the TWENTY_THOUASND_THIRTEEN arm's PR
                                        // transaction statement apart from the trailing space in
                                        // the closing literal. Later years get only this PR
                                        // look-back and no ISD pair.
                                        lstQuery.Add("QUERERQUERYPRTRN2B", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                            NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1).ToString(),
                                            CommaCharacters.AND, OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, "'F')")));


                                        lstQuery.Add("QUERERQUERYPRLN2B", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE, CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1), CommaCharacters.AND, OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Fyear - 1).ToString(), CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00) AND ", OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61))));


                                        #endregion
                                    }

                                    #endregion
                                }
                            }
                            #endregion


                        if (Monthid < Convert.ToInt32(NumericConstants.FIVE))
                        {
                            #region " PR Transaction"

                            // Months below FIVE in later years: current-period PR transactions,
                            // besides the look-back above for months between THREE and FIVE.
                            lstQuery.Add("QUERPRTRN2B", string.Format(FormateSelectQueryS("PRTRN2B"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.PRTRN2B,
                                  string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                                  CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                                  NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.TAX_PERIOD, CommaCharacters.EQUALS, Monthid, CommaCharacters.AND, OracleField.SUBMISSION_MODE,
                                  CommaCharacters.NOT_EQUALS, "'F') ")));


                            // Current-period lines for months below FIVE, built from the same text
                            // as the at-or-above-SEVEN arm.
                            lstQuery.Add("QUERPRLN2B", string.Format(FormateSelectQueryS("PRLN2B"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE, CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.PRLN2B, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                                  CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, "  AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Monthid, CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62,
                                  string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 ) AND ", OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61))));


                            #endregion
                        }
                    }
                }

                // A separate block for non-ISD calls with Fyear equal to TWENTY_THOUASND_THIRTEEN,
                // tested after all the others. Months strictly between THREE and FIVE fail both of
                // its arms, so they add nothing here.
                if (IsISD != Convert.ToInt32(NumericConstants.ISD_QUERY_NO_61) && Fyear == Convert.ToInt32(NumericConstants.TWENTY_THOUASND_THIRTEEN))
                {
                    // Early months: the previous month is derived as Monthid - ISD_QUERY_NO_61 and
                    // used for RETURN_FROM_MONTH.
                    if (Monthid > Convert.ToInt32(NumericConstants.ISD_QUERY_NO_61) && Monthid <= Convert.ToInt32(NumericConstants.THREE))
                    {
                        #region " ISD Transaction"
                        // Fyear is passed to the year field and the derived value,
                        // Monthid - ISD_QUERY_NO_61, to the month field.
                        lstQuery.Add("QUERYISDTRN", string.Format(FormateSelectQueryS("ISDTRN"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.ISDTRN,
                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                            NumericConstants.ISD_QUERY_NO_61, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Fyear,
                            " AND ", OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, (Monthid - NumericConstants.ISD_QUERY_NO_61), CommaCharacters.AND, OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, "'F')")));

                        // The derived month, Monthid - ISD_QUERY_NO_61, is concatenated twice,
                        // after RETURN_FROM_MONTH and after TAX_PAYABLE, so both carry the earlier
                        // month. The subtraction happens in C# before the text is built.
                        lstQuery.Add("QUERYISDPRLN", string.Format(FormateSelectQueryS("ISDPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE, CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.ISDPRLN, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                      CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, (Monthid - NumericConstants.ISD_QUERY_NO_61), CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, (Monthid - NumericConstants.ISD_QUERY_NO_61),
                      string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 ) AND ", OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61))));


                        #endregion




                    }
                    else if (Monthid >= Convert.ToInt32(NumericConstants.FIVE) && Monthid <= Convert.ToInt32(NumericConstants.SEVEN))
                    {
                        #region " ISD Transaction"

                        // For months from FIVE to SEVEN inclusive, the ISD transaction statement
                        // concatenates Fyear only after TAX_TYPE_VALUE, and no Monthid value
                        // appears in it.
                        lstQuery.Add("QUERYISDTRN", string.Format(FormateSelectQueryS("ISDTRN"), OracleField.ASSESSEE_CODE, OracleField.PREMISES_CODE, OracleTable.ISDTRN,
                            string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE,
                            CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, Premiseid, CommaCharacters.AND, OracleField.TAX_TYPE_VALUE, CommaCharacters.EQUALS,
                            NumericConstants.ISD_QUERY_NO_61, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, " AND ",
                            OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_61, CommaCharacters.AND, OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, "'F')")));

                        // The lines statement puts the constant THREE where the other arm puts the
                        // derived month. So FIVE, SEVEN and any month between them all read the
                        // month-THREE rows of Fyear.
                        lstQuery.Add("QUERYISDPRLN", string.Format(FormateSelectQueryS("ISDPRLN"), string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.COMMA, OracleField.PREMISES_CODE, CommaCharacters.COMMA, OracleField.PREMISES_PURCHASE_INVOICE_ID), OracleTable.ISDPRLN, string.Concat(OracleField.ASSESSEE_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, AsseseeId, CommaCharacters.AND, OracleField.PREMISES_CODE, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Premiseid,
                         CommaCharacters.AND, OracleField.RETURN_FROM_YEAR, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, Fyear, CommaCharacters.AND, OracleField.RETURN_FROM_MONTH, CommaCharacters.EQUALS, NumericConstants.ISD_QUERY_NO_62, NumericConstants.THREE,
                         CommaCharacters.AND, OracleField.TAX_PAYABLE, NumericConstants.ISD_QUERY_NO_62, NumericConstants.THREE, string.Concat(" OR 0  OR ", OracleField.TAX_PAYABLE, "=0.00 ) AND ",
                         OracleField.SUBMISSION_MODE, CommaCharacters.NOT_EQUALS, NumericConstants.ISD_QUERY_NO_61))));

                        #endregion



                    }
                }

                // Runs the whole batch at once. The dictionary, holding whichever keys the
                // branches above added, goes to GetDataset with webexception by reference, and the
                // result replaces the empty DataSet. If GetDataset throws, the assignment does not
                // happen and the empty DataSet is returned.
                ResultDataSet = GetDataset(lstQuery, ref webexception);

                // Logged only when GetDataset has returned without an exception.
                ExceptionHandler.LogActivity(BrasatiaError, "Transaction with DataSet");
            }
            catch (Exception ex)
            {
                // Failures while the statements are built land here as well as failures inside
                // GetDataset, such as a FormatException from a template or an ArgumentException
                // from a repeated key. They are logged and not rethrown.
                ExceptionHandler.LogActivity(BrasatiaError, "Transaction with exception");
                // Writes the full exception text, including the stack trace, so the failing
                // statement's key can be traced from the log.
                ExceptionHandler.LogError(BrasatiaError, ex.ToString());
            }
            // Returns either the result of GetDataset or, if anything threw before it returned,
            // the empty DataSet created at the start.
            return ResultDataSet;
        }

    }
}
