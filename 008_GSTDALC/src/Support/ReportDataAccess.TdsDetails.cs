using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>
    /// The TDS details calls of GetRemotClassObject.ReturnsAndGstr2.cs (GST_TDSDetails_DALC there): the rows of
    /// GST_TdsDetails, the table GST_TdsDetails_BLL saves, for a month (AssesseeId, PremiseId,
    /// Fyear, MonthId), and the party's purchase invoices (GST_PurchageRegisterMaster) the details
    /// are entered against. InvList is a comma-separated list of invoice ids.
    /// </summary>
    internal sealed partial class ReportDataAccess
    {
        private const string TdsTable = "GST_TdsDetails";
        private const string PurchaseTable = "GST_PurchageRegisterMaster";
        private const string MonthFilter = " where AssesseeId = @assessee and PremiseId = @premise and Fyear = @fyear and MonthId = @month";

        /// <summary>The month's TDS details, to be taken into a deposit.</summary>
        public DataSet GST_GetTdsDetailsForDeposit(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return ParameterisedQuery.Select(mdl_dbname, TdsTable, "select * from " + TdsTable + MonthFilter + " order by Id", ref webexception,
                "@assessee", Assesseeid, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The party's purchase invoices of the month, and the invoices of InvList (those already taken).</summary>
        public DataSet GST_GetTdsDetailsForDeposit(double AssesseeId, double PremiseId, double PartyId, int Fyear, int MonthId, string InvList, ref BrasatiaException.BrasatiaException webexception)
        {
            List<object> parameters = new List<object> { "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId, "@party", PartyId };
            string sql = "select * from " + PurchaseTable + " where AssesseeId = @assessee and PremiseId = @premise and ((Fyear = @fyear and MonthId = @month and PartyMasterId = @party)" + InvoiceListClause(" or Id in ", InvList, parameters) + ") order by Id";
            return ParameterisedQuery.Select(mdl_dbname, PurchaseTable, sql, ref webexception, parameters.ToArray());
        }

        /// <summary>The party's TDS details of the month under one contract number, with those of the invoices in InvList.</summary>
        public DataSet GST_GetTdsDetailsForDeposit(double AssesseeId, double PremiseId, double PartyId, int Fyear, int MonthId, string Contract_No, string InvList, ref BrasatiaException.BrasatiaException webexception)
        {
            List<object> parameters = new List<object> { "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId, "@party", PartyId, "@contract", Contract_No ?? string.Empty };
            string sql = "select * from " + TdsTable + MonthFilter + " and PartyMasterId = @party and (Contract_No = @contract" + InvoiceListClause(" or InvoiceId in ", InvList, parameters) + ") order by Id";
            return ParameterisedQuery.Select(mdl_dbname, TdsTable, sql, ref webexception, parameters.ToArray());
        }

        /// <summary>One TDS detail of the month, by its Id.</summary>
        public DataSet GetDataGST_TDSDetailsList(double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return ParameterisedQuery.Select(mdl_dbname, TdsTable, "select * from " + TdsTable + MonthFilter + " and Id = @id", ref webexception,
                "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId, "@id", Id);
        }

        /// <summary>The month's TDS details.</summary>
        public DataSet GetDataGST_TDSDetailsList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST_GetTdsDetailsForDeposit(Fyear, MonthId, AssesseeId, PremiseId, ref webexception);
        }

        /// <summary>"prefix(@inv0, @inv1, ...)" for the ids of the comma-separated list (their parameters added), or "" when it names none.</summary>
        private static string InvoiceListClause(string prefix, string InvList, List<object> parameters)
        {
            List<string> names = new List<string>();
            foreach (string part in (InvList ?? string.Empty).Split(','))
            {
                long id;
                if (long.TryParse(part.Trim().Trim('\''), out id))
                {
                    string name = "@inv" + names.Count;
                    names.Add(name);
                    parameters.Add(name);
                    parameters.Add(id);
                }
            }
            return names.Count == 0 ? string.Empty : prefix + "(" + string.Join(", ", names.ToArray()) + ")";
        }
    }
}
