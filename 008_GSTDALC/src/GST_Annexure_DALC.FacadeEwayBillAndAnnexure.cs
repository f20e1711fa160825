using BrasatiaException;
using GSTEntity;
using GSTUtilities;
using GSTUtility;
using PLHelper;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class GST_Annexure_DALC
    {
        public DataSet GetCurrentYearData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int TableId, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetCurrentYearData(AssesseeId, PremiseId, Fyear, TableId, objFormType, ref webexception);
            return result;
        }

        public bool InsertData(GSTApplicatationClass connection, List<EntityPChild> Lst, byte[] File, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = InsertData(Lst, File, FileName, ref webexception);
            return result;
        }

        public DataSet GetAllTableData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetAllTableData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJsonNew(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJsonNew(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson_1(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson_1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson1(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson1New(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson1New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson1_1(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson1_1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson2(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson2(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson2New(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson2New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson2_2(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson2_2(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson3(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson3(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson3New(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson3New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetPendingJson4(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetPendingJson4(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetGSTR9Json(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR9Json(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetGSTR9JsonNew(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR9JsonNew(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetAnnexureData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetAnnexureData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetExpenseWiseReportData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetExpenseWiseReportData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetratewisedataData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetratewisedataData(AssesseeId, PremiseId, Fyear, objFormType, objReturnType, ref webexception);
            return result;
        }

        public DataSet GetAllTableData_AnnualReport(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, string cellindexes, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetAllTableData_AnnualReport(AssesseeId, PremiseId, Fyear, objFormType, cellindexes, ref webexception);
            return result;
        }

        public DataSet GetGSTR9OtherReversals(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR9OtherReversals(AssesseeId, PremiseId, Fyear, ref webexception);
            return result;
        }

        public DataSet GetAnnexureAutoData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetAnnexureAutoData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetDataForComposition(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetDataForComposition(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public bool ConvertJsonToBase64(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, string DbName, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = ConvertJsonToBase64(AssesseeId, PremiseId, Fyear, DbName, ref webexception);
            return result;
        }

        public DataSet GetGSTR1B2BDataCurrYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR1B2BDataCurrYear(AssesseeId, PremiseId, Fyear, ref webexception);
            return result;
        }

        public DataSet GetGSTR1B2BDataNextYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR1B2BDataNextYear(AssesseeId, PremiseId, Fyear, ref webexception);
            return result;
        }

        public DataSet GetGSTR1CDNRData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR1CDNRData(AssesseeId, PremiseId, Fyear, ref webexception);
            return result;
        }

        public DataSet GetGSTR1SummaryData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR1SummaryData(AssesseeId, PremiseId, Fyear, ref webexception);
            return result;
        }

        public DataSet GetGSTR2ADataCurrYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR2ADataCurrYear(AssesseeId, PremiseId, Fyear, ref webexception);
            return result;
        }

        public DataSet GetGSTR2ADataNextYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR2ADataNextYear(AssesseeId, PremiseId, Fyear, ref webexception);
            return result;
        }

        public DataSet GetDataFor9CJson(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, long AuditorId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetDataFor9CJson(AssesseeId, PremiseId, Fyear, objFormType, AuditorId, ref webexception);
            return result;
        }

        public DataSet GetDataFor9CUploadJson(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetDataFor9CUploadJson(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        public DataSet GetGSTR9CData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet result = GetGSTR9CData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return result;
        }

        /// <summary>Saves the entity list in one transaction (BaseDALC.InsertNew).</summary>
        public bool Insert(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        public DataSet GetCurrentYearData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>The database the JSON is read from is the one of the application object handed in (its ToString is the database name).</summary>
        public bool ConvertJsonToBase64(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, GSTApplicatationClass database, ref BrasatiaException.BrasatiaException webexception)
        {
            return ConvertJsonToBase64(AssesseeId, PremiseId, Fyear, database.ToString(), ref webexception);
        }
    }
}
