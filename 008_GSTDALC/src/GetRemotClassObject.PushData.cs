using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The server members of the data push (003's GST_PushData_BLL): the pushed masters, sale
    /// registers and debit/credit notes are saved as entity lists, and the reads the push checks
    /// against (the own organisation by GSTIN, the period, the notes already saved, a party's
    /// purchase registers) go to PushData_DALC.
    /// </summary>
    public partial class GetRemotClassObject
    {
        public bool PushData_DALC_SaveEntities(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<EntityPChild> rows = DeSerialise(bData);
            return new PushData_DALC(obj_GSTApplicatationClass).SaveEntities(rows, ref webexception);
        }

        public DataSet PushData_DALC_GetCompanyByGSTIN(string GSTIN, ref WebtelException.WebtelException webexception)
        {
            return new PushData_DALC(obj_GSTApplicatationClass).GetCompanyByGSTIN(GSTIN, ref webexception);
        }

        public long PushData_DALC_TableRowCount(string TableName)
        {
            return new PushData_DALC(obj_GSTApplicatationClass).GetTableRowCount(TableName);
        }

        public DataSet PushData_DALC_PushDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, string PartyGSTIN, long PartyId, ref WebtelException.WebtelException webexception)
        {
            return new PushData_DALC(obj_GSTApplicatationClass).GetPurchaseRegisterOfParty(AssesseeId, PremiseId, Fyear, MonthId, PartyGSTIN, PartyId, ref webexception);
        }

        /// <summary>The period row a sale push uploads under (the voucher number is not part of the read).</summary>
        public DataSet GetSaleRegisterDetail(long AssesseeId, long PremiseId, int Fyear, int MonthId, string VoucherNo, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new PushData_DALC(obj_GSTApplicatationClass).GetSaleRegisterDetail(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        public bool InsertUpdateGST_SaleRegisterPushData(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = PushData_DALC_SaveEntities(bData, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        public DataSet CheckDebitCreditTransaction(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new BrasatiaException.BrasatiaException();
            DataSet result = new PushData_DALC(obj_GSTApplicatationClass).GetDebitCreditTransaction(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = (BrasatiaException.BrasatiaException)e;
            return result;
        }

        public bool PushDebitCreditNote(byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new BrasatiaException.BrasatiaException();
            bool result = PushData_DALC_SaveEntities(bData, ref e);
            webexception = (BrasatiaException.BrasatiaException)e;
            return result;
        }
    }
}
