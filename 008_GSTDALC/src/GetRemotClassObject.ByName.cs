using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Xml.Serialization;
using GSTEntity;
using GSTUtility;
using Support;

namespace GSTDALC
{
    /// <summary>
    /// The server object's members under the names the client receivers (GSTBLL) call them by, where no
    /// facade piece had a member for the job: each joins the DALC method that does it. Entity lists come
    /// as the BinaryFormatter bytes the business classes write (bll_GSTclsOLEHandler.ConvertObjectToBytes)
    /// and are saved through BaseDALC.InsertNew/UpdateNew, which write each entity to its own table.
    /// </summary>
    public partial class GetRemotClassObject
    {
        public bool GST_UserLogin_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertEntities(new GST_UserLogin_DALC(obj_GSTApplicatationClass), bData, ref webexception);
        }

        public bool GST_Returns_DALC_InsertReturnRegister(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertEntities(new GST_Returns_DALC(obj_GSTApplicatationClass), bData, ref webexception);
        }

        public bool GST_6ISDAdjustment_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertEntities(new GST_6ISDAdjustment_DALC(obj_GSTApplicatationClass), bData, ref webexception);
        }

        public bool GST_6IsdDocDetails_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertEntities(new GST_6Isd_Doc_Details_DALC(obj_GSTApplicatationClass), bData, ref webexception);
        }

        public bool GST_HSNITCMaster_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertEntities(new GST_HSNITCMaster_DALC(obj_GSTApplicatationClass), bData, ref webexception);
        }

        /// <summary>The GSTR-4 purchase dump rows go in through the GSTR-4 purchase register's DALC.</summary>
        public bool GST4PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertEntities(new GST_4PurchaseRegisterMaster_DALC(obj_GSTApplicatationClass), bData, ref webexception);
        }

        /// <summary>No DALC class of its own: the annual B2B rows go in on the bare company-database DALC.</summary>
        public bool GST_AnnualB2BSep_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertEntities(new ProcedureDALC(obj_GSTApplicatationClass), bData, ref webexception);
        }

        /// <summary>The update of a note register record, the counterpart of CreditDebitMaster_DALC_InsertCreditDebitNote.</summary>
        public bool CreditDebitMaster_DALC_UpdateCreditDebitNote(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> lstChild = EntityListDeserializer.Deserialize(bData);
            ProcedureDALC objCrDb = new ProcedureDALC(obj_GSTApplicatationClass);
            return objCrDb.Update(lstChild, ref webexception);
        }

        public void DALC_DeletePendingDetailsData(double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            new GST_PendingMaster_DALC(obj_GSTApplicatationClass).DeletePendingDetailsData(AssesseeId, PremiseId, fyear, MonthId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
        }

        public DataSet GST_AdvadjBulk_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_AdvadjBulk_DALC(obj_GSTApplicatationClass).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public bool GST_AuthRepresentative_DALC_DeleteByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_AuthRepresentative_DALC(obj_GSTApplicatationClass).DeleteByAsseseeIdPremiseId(Assesseeid, PremiseId, ref webexception);
        }

        public bool GST_CertificateB1Master_DALC_UpdateDelFlag(long CertificateId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_CertificateB1Master_DALC(obj_GSTApplicatationClass).UpdateDelFlag(CertificateId, DelFlag, ref webexception);
        }

        /// <summary>The Sage (Tally) export of the period as the XmlSerializer text of its DataSet, which the client reads back with XmlSerializer.</summary>
        public byte[] GST_SAGE_DALC_ExportFromTally(string company, string PeriodFrom, string PeriodTo, long AssesseeId, string ELDABEX)
        {
            DataSet ds = new SAGE(obj_GSTApplicatationClass).getData(company, PeriodFrom, PeriodTo, AssesseeId, ELDABEX);
            using (MemoryStream stream = new MemoryStream())
            {
                new XmlSerializer(typeof(DataSet)).Serialize(stream, ds);
                return stream.ToArray();
            }
        }

        /// <summary>The computation structure of a dealer type for one summary return type, from the template database.</summary>
        public DataSet TemplateUtility_DALC_GetComputationStructureSummary(DealerType DType, ReturnType SummaryType, ref WebtelException.WebtelException webexception)
        {
            DatabaseInitializer objtemplateutility = new DatabaseInitializer(obj_GSTApplicatationClass);
            return objtemplateutility.GetComputationStructureSummary(DType, SummaryType, ref webexception);
        }

        private static bool InsertEntities(BaseDALC dalc, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> lstChild = Utility.ConvertBytesToObject(bData) as List<EntityPChild>;
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = dalc.InsertNew(lstChild, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
