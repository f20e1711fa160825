/*
 * Serves GST data-access calls on a MarshalByRefObject, so remoting or AppDomain callers can reach
 * one instance by reference. Every method builds a new model or support object over the shared
 * obj_GSTApplicatationClass field and forwards its arguments to one method on that object. Writes
 * arrive as a byte array that WEP_enDecrypt.DecryptObjects turns into a
 * List<GSTEntity.EntityPChild> first. Reads pass plain filter values and return the model's
 * DataSet or bool, except GetGST_Cmp08_DALC, which encrypts its result into bytes. The
 * WebtelException is passed by ref down to the model, so any value the model assigns to it is what
 * the caller sees.
 */
using System;
using System.Collections.Generic;
using System.Data;
using WebtelException;

namespace GSTDALC
{
    public partial class GetRemotClassObject: MarshalByRefObject, IDisposable
    {
        #region 2 ISD CREDIT
        /// <summary>
        /// Decodes the byte array with WEP_enDecrypt.DecryptObjects before any model exists, then
        /// builds a fresh Support.SecondaryDalc and returns its Update result unchanged. There is
        /// no try/catch here, so an exception from DecryptObjects propagates out of this method and
        /// never reaches webexception. The 2A ISD update further down uses Support.GstAuxDalc
        /// instead, so the two wrappers are not interchangeable.
        /// </summary>
        public bool GST_2ISDCreditReceived_DALC_Update(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Support.SecondaryDalc model_2ISD = new Support.SecondaryDalc(this.obj_GSTApplicatationClass);
            return model_2ISD.Update(lst, ref webexception);
        }


        /// <summary>
        /// Forwards assessee, premise, financial year and month, in that order, to
        /// SecondaryDalc.GetISDList. The DataSet handed back is the model's own object, so what
        /// comes back for no matching rows is decided by the model and reaches the caller as is.
        /// </summary>
        public DataSet GST_2ISDCreditReceived_DALC_GetISDList(double Assesseeid, double PremiseId,int Fyear,int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Support.SecondaryDalc model_2ISD = new Support.SecondaryDalc(this.obj_GSTApplicatationClass);
            return model_2ISD.GetISDList(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Takes the same four filter values as GetISDList but calls GetISDListForCompare on a
        /// separate SecondaryDalc instance. Nothing from an earlier GetISDList call is reused,
        /// because every call here constructs its own model object.
        /// </summary>
        public DataSet GST_2ISDCreditReceived_DALC_GetISDListForCompare(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Support.SecondaryDalc model_2ISD = new Support.SecondaryDalc(this.obj_GSTApplicatationClass);
            return model_2ISD.GetISDListForCompare(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        #endregion

        #region 1 InvoiceIssued

        /// <summary>
        /// Decrypts the payload into entity objects and hands the whole list to
        /// Model.GST_InvoicesIssued.Insert. The bool result is returned untouched, and any error
        /// detail the model sets is carried back through the ref webexception.
        /// </summary>
        public bool GST_InvoicesIssued_DALC_InsertGST_InvoicesIssued(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);

            Model.GST_InvoicesIssued model_GST_InvoicesIssued = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model_GST_InvoicesIssued.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Takes no filter, so which invoice rows come back is decided entirely inside
        /// GST_InvoicesIssued.GetDataGST_InvoicesIssuedList.
        /// </summary>
        public DataSet GST_InvoicesIssued_DALC_GetDataGST_InvoicesIssuedList(ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.GetDataGST_InvoicesIssuedList(ref webexception);
        }

        /// <summary>
        /// The id is typed double and forwarded unchanged. A long id converts to it implicitly and
        /// stays exact only up to 2^53: 9007199254740993 becomes 9007199254740992 as a double.
        /// </summary>
        public DataSet GST_InvoicesIssued_DALC_GetDataGST_InvoicesIssuedById(double prmGST_InvoicesIssuedId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.GetDataGST_InvoicesIssuedById(prmGST_InvoicesIssuedId, ref webexception);
        }

        /// <summary>
        /// All four filters are double here, while most readers in this class take int for year and
        /// month. An int year 7 and month 4 convert implicitly to 7.0 and 4.0 before they are
        /// forwarded.
        /// </summary>
        public DataSet GST_InvoicesIssued_DALC_GetDataGST_InvoicesIssuedListByAssesseeIDPremiseIDFYear(double AssesseeID, double PremiseID, double FYear, double MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.GetDataGST_InvoicesIssuedListByAssesseeIDPremiseIDFYear(AssesseeID, PremiseID, FYear, MonthId, ref webexception);
        }

        #endregion

        #region 2A Invoice Print Data



        /// <summary>
        /// Uses the same GST_InvoicesIssued model and the same four double filters as the list
        /// reader above. It calls Getdatainvoiceforprint instead, so print data and list data come
        /// from separate model methods.
        /// </summary>
        public DataSet Getdatainvoiceforprint(double AssesseeID, double PremiseID, double FYear, double MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.Getdatainvoiceforprint(AssesseeID, PremiseID, FYear, MonthId, ref webexception);
        }

        #endregion

        #region GST InvoicesIssued

        /// <summary>
        /// Deletes by id alone. No payload is decrypted because the id is a plain double, and the
        /// model's bool answer is returned directly.
        /// </summary>
        public bool InvoicesIssued_DALC_DeleteInvoicesIssued(double Id, ref WebtelException.WebtelException webexception)
        {
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.DeleteInvoicesIssued(Id, ref webexception);
        }

        /// <summary>
        /// Mirrors the insert path. The same decryption step feeds GST_InvoicesIssued.Update
        /// instead of Insert, so the fields the update relies on are fixed by that model, not by
        /// this wrapper.
        /// </summary>
        public bool InvoicesIssued_DALC_updateInvoicesIssued(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.Update(lst, ref webexception);
        }

        /// <summary>
        /// Ids are long and year and month are int here. The bool from IsSavedQtrly is passed back
        /// as is.
        /// </summary>
        public bool InvoicesIssued_DALC_IsSavedQtrly(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.IsSavedQtrly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Unlike IsSavedQtrly, the month is a string and is forwarded untouched, so how that text
        /// is read is decided inside GST_InvoicesIssued.GetDataQtrly. A caller holding the int
        /// month it passed to IsSavedQtrly must convert it, for example 4 to "4", before calling
        /// this.
        /// </summary>
        public DataSet InvoicesIssued_DALC_GetDataQtrly(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.GetDataQtrly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Uses the same long/int filter shape as IsSavedQtrly and forwards it to GetGSTR1Data on a
        /// new GST_InvoicesIssued instance.
        /// </summary>
        public DataSet InvoicesIssued_DALC_GetGSTR1Data(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            Model.GST_InvoicesIssued model = new Model.GST_InvoicesIssued(this.obj_GSTApplicatationClass);
            return model.GetGSTR1Data(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Although grouped with the invoice methods, this one builds Model.GST_HsnItcMst, not
        /// GST_InvoicesIssued, and returns its GetReturnDetails result.
        /// </summary>
        public DataSet GST_HSNITCMaster_DALC_GetReturnDetails(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            Model.GST_HsnItcMst model = new Model.GST_HsnItcMst(this.obj_GSTApplicatationClass);
            return model.GetReturnDetails(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion

        #region GST ErpCompany

        /// <summary>
        /// Follows the standard write path: decrypt the bytes, build Model.GST_ErpCompany on the
        /// shared application object, and return its Insert result.
        /// </summary>
        public bool GST_ErpCompany_DALC_Insert(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_ErpCompany model_GST_ErpCompany = new Model.GST_ErpCompany(this.obj_GSTApplicatationClass);
            return model_GST_ErpCompany.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Returns the unfiltered company list. GetAllErpCompanyListByPremiseID below narrows the
        /// same data by a premise id passed as Double.
        /// </summary>
        public DataSet GST_ErpCompany_DALC_GetAllErpCompanyList(ref WebtelException.WebtelException webexception)
        {
            Model.GST_ErpCompany model_GST_ErpCompany = new Model.GST_ErpCompany(this.obj_GSTApplicatationClass);
            return model_GST_ErpCompany.GetAllErpCompanyList(ref webexception);
        }

        /// <summary>
        /// Forwards the premise id unchanged. A long premise id converts implicitly to Double at
        /// the call site.
        /// </summary>
        public DataSet GST_ErpCompany_DALC_GetAllErpCompanyListByPremiseID(Double PremiseID, ref WebtelException.WebtelException webexception)
        {
            Model.GST_ErpCompany model_GST_ErpCompany = new Model.GST_ErpCompany(this.obj_GSTApplicatationClass);
            return model_GST_ErpCompany.GetAllErpCompanyListByPremiseID(PremiseID, ref webexception);
        }

        #endregion

        #region 15 TCS Credit
        /// <summary>
        /// Writes through Model.GST_TCSCredit. The similarly named GST_2ATCSCreditReceived methods
        /// further down use Model.GST_2ATCSCredit, so picking the wrong wrapper writes through a
        /// different model.
        /// </summary>
        public bool GST_2TCSCreditReceived_DALC_InsertTCSCredit(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_TCSCredit model_GST_TCSCredit = new Model.GST_TCSCredit(this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Follows the same decrypt-then-delegate path as the insert above, but calls
        /// GST_TCSCredit.Update on a fresh instance.
        /// </summary>
        public bool GST_2TCSCreditReceived_DALC_UpdateTCSCredit(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_TCSCredit model_GST_TCSCredit = new Model.GST_TCSCredit(this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.Update(lst, ref webexception);
        }

        /// <summary>
        /// Assessee and premise are double and year and month are int, forwarded in that order.
        /// DALC_GSTR2AGetTCSCreditData below has an identical signature but calls GST_2ATCSCredit.
        /// </summary>
        public DataSet DALC_GSTR2GetTCSCreditData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_TCSCredit model_GST_TCSCredit = new Model.GST_TCSCredit(this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.GetTCSCreditData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Takes the same filters as DALC_GSTR2GetTCSCreditData and calls the model's
        /// GetTCSCreditDataForCompare on its own instance.
        /// </summary>
        public DataSet DALC_GSTR2GetTCSCreditDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_TCSCredit model_GST_TCSCredit = new Model.GST_TCSCredit(this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.GetTCSCreditDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion

        #region 1B SaleRegisterMaster
        /// <summary>
        /// Decrypts the payload and inserts it through Model.SaleRegisterMaster. Update and both
        /// delete overloads below use the same model type.
        /// </summary>
        public bool DALC_InsertSaleRegisterMaster1A(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.SaleRegisterMaster model_SaleRegisterMaster = new Model.SaleRegisterMaster(this.obj_GSTApplicatationClass);
            return model_SaleRegisterMaster.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Two overloads share this name. This one decrypts a payload and calls DeleteSaleRegister
        /// with the entity list; the one taking only webexception calls DeleteSaleRegister1A with
        /// nothing else. A call written as DALC_DeleteSaleRegister1A(data, ref ex) binds here, and
        /// DALC_DeleteSaleRegister1A(ref ex) binds to the other.
        /// </summary>
        public bool DALC_DeleteSaleRegister1A(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.SaleRegisterMaster model_SaleRegisterMaster = new Model.SaleRegisterMaster(this.obj_GSTApplicatationClass);
            return model_SaleRegisterMaster.DeleteSaleRegister(lst, ref webexception);
        }


        /// <summary>
        /// No filter or payload reaches SaleRegisterMaster.DeleteSaleRegister1A, so what it removes
        /// is decided entirely by the model. Dropping the byte array from a call silently switches
        /// to this overload.
        /// </summary>
        public bool DALC_DeleteSaleRegister1A(ref WebtelException.WebtelException webexception)
        {
            Model.SaleRegisterMaster model_SaleRegisterMaster = new Model.SaleRegisterMaster(this.obj_GSTApplicatationClass);
            return model_SaleRegisterMaster.DeleteSaleRegister1A(ref webexception);
        }

        /// <summary>
        /// Reads a single sale invoice by its long id. The DataSet comes straight from
        /// GetSaleInvoiceData1A.
        /// </summary>
        public DataSet DALC_GetSaleInvoiceData1A(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.SaleRegisterMaster model_SaleRegisterMaster = new Model.SaleRegisterMaster(this.obj_GSTApplicatationClass);
            return model_SaleRegisterMaster.GetSaleInvoiceData1A(InvoiceId, ref webexception);
        }

        /// <summary>
        /// Forwards both the invoice id and the invoice number. How the two combine in the
        /// existence check is decided in the model, and its bool is returned unchanged.
        /// </summary>
        public bool DALC_IfInvoiceExist1A(long InvoiceId, string InvoiceNo, ref WebtelException.WebtelException webexception)
        {
            Model.SaleRegisterMaster model_SaleRegisterMaster = new Model.SaleRegisterMaster(this.obj_GSTApplicatationClass);
            return model_SaleRegisterMaster.IfInvoiceExist1A(InvoiceId, InvoiceNo, ref webexception);
        }

        #endregion


        /// <summary>
        /// Decrypts and calls SaleRegisterMaster.Update. It pairs with
        /// DALC_InsertSaleRegisterMaster1A, which uses the same model with Insert.
        /// </summary>
        public bool GSTR1A_SaleRegisterMaster_DALC_UpdateSaleRegisterMaster1A(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.SaleRegisterMaster model_SaleRegisterMaster = new Model.SaleRegisterMaster(this.obj_GSTApplicatationClass);
            return model_SaleRegisterMaster.Update(lst, ref webexception);
        }        

        /// <summary>
        /// Forwards assessee and premise as double and year and month as int to
        /// GST1A_GetInvoiceDataForCompare.
        /// </summary>
        public DataSet GSTR1A_SaleRegisterMaster_DALC_GST1A_GetInvoiceDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.SaleRegisterMaster model_SaleRegisterMaster = new Model.SaleRegisterMaster(this.obj_GSTApplicatationClass);
            return model_SaleRegisterMaster.GST1A_GetInvoiceDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }


        #region 2B CreditDebitMaster

        /// <summary>
        /// Credit and debit notes are written through Support.CacheMapDalc, not a Model class. The
        /// three methods that follow use the same type, each on a new instance.
        /// </summary>
        public bool CreditDebitMaster_DALC_InsertCreditDebitNote1A(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Support.CacheMapDalc model_CreditDebitMaster = new Support.CacheMapDalc(this.obj_GSTApplicatationClass);
            return model_CreditDebitMaster.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Like the parameterless sale-register delete, this passes no criteria to
        /// DeleteCreditDebitRegisterMaster1A. The model alone decides which rows go.
        /// </summary>
        public bool DALC_DeleteCreditDebitRegisterMaster1A(ref WebtelException.WebtelException webexception)
        {
            Support.CacheMapDalc model_CreditDebitMaster = new Support.CacheMapDalc(this.obj_GSTApplicatationClass);
            return model_CreditDebitMaster.DeleteCreditDebitRegisterMaster1A(ref webexception);
        }

        /// <summary>
        /// Reads note data by a long id and forwards it unchanged to CacheMapDalc.GetDrCrData1A.
        /// </summary>
        public DataSet DALC_GetDrCrData1A(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Support.CacheMapDalc model_CreditDebitMaster = new Support.CacheMapDalc(this.obj_GSTApplicatationClass);
            return model_CreditDebitMaster.GetDrCrData1A(InvoiceId, ref webexception);
        }


        /// <summary>
        /// Forwards five values in fixed order: note id and number, then party, assessee and
        /// premise as doubles. Swapping any two of the three double arguments still compiles, so
        /// the order must be kept by hand.
        /// </summary>
        public bool GST_CreditDebitRegisterMaster_DALC_IfNoteExist1A(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            Support.CacheMapDalc model_CreditDebitMaster = new Support.CacheMapDalc(this.obj_GSTApplicatationClass);
            return model_CreditDebitMaster.IfNoteExist1A(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, ref webexception);
        }

        #endregion

        #region 4 PurchaseRegisterMaster
        // Added For GSTR4
        public bool GST_4PurchaseRegisterMaster_DALC_InsertPurchaseRegisterMaster(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            // Decrypts the payload and inserts it through Model.PurchageRegisterMaster. The other
            // GSTR4 purchase methods below build the same type.
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.PurchageRegisterMaster model_PurchaseRegisterMaster = new Model.PurchageRegisterMaster(this.obj_GSTApplicatationClass);
            return model_PurchaseRegisterMaster.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Party id comes first here, then invoice id and number, then assessee, premise and year.
        /// PartyID and InvId are both long, so swapping them compiles and checks the wrong values.
        /// </summary>
        public bool DALC_IfPurR4InvoiceExist(long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            Model.PurchageRegisterMaster model_PurchaseRegisterMaster = new Model.PurchageRegisterMaster(this.obj_GSTApplicatationClass);
            return model_PurchaseRegisterMaster.IfPurR4InvoiceExist(PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, ref webexception);
        }

        /// <summary>
        /// Reads one purchase invoice by its long id through
        /// PurchageRegisterMaster.GetGSTR4PurchaseInvoiceData.
        /// </summary>
        public DataSet DALC_GetGSTR4PurchaseInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.PurchageRegisterMaster model_PurchaseRegisterMaster = new Model.PurchageRegisterMaster(this.obj_GSTApplicatationClass);
            return model_PurchaseRegisterMaster.GetGSTR4PurchaseInvoiceData(InvoiceId, ref webexception);
        }

        /// <summary>
        /// Takes the usual four filters, double ids and int year and month, and returns
        /// GSTR4GetInvoiceList's DataSet.
        /// </summary>
        public DataSet GSTR4GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            Model.PurchageRegisterMaster model_PurchaseRegisterMaster = new Model.PurchageRegisterMaster(this.obj_GSTApplicatationClass);
            return model_PurchaseRegisterMaster.GSTR4GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

       
        /// <summary>
        /// Takes the same filters as GSTR4GetInvoiceList but returns the bool from
        /// GetInvoicelistCheck instead of rows.
        /// </summary>
        public bool GetInvoicelistCheck(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            Model.PurchageRegisterMaster model_PurchaseRegisterMaster = new Model.PurchageRegisterMaster(this.obj_GSTApplicatationClass);
            return model_PurchaseRegisterMaster.GetInvoicelistCheck(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

        }
        #endregion

        #region GSTR1
        /// <summary>
        /// Forwards long ids and int year and month to PurchageRegisterMaster.GetDataAll, even
        /// though it sits under a GSTR1 region.
        /// </summary>
        public DataSet GST4PurchageRegisterMaster_DALC_GetDataAll(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            Model.PurchageRegisterMaster model_PurchaseRegisterMaster = new Model.PurchageRegisterMaster(this.obj_GSTApplicatationClass);
            return model_PurchaseRegisterMaster.GetDataAll(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }


        #endregion

        /// <summary>
        /// The procedure name comes from the caller and is forwarded unchanged to
        /// Support.GstDalcExtras.GetGSTR4Json along with the filters, so this wrapper does not fix
        /// which procedure runs. The month goes in the last position, after the year.
        /// </summary>
        public DataSet GSTReport_DALC_GetGSTR4Json(string ProcName, double AssesseeId, double PremiseId, int Fyear, int Month, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Support.GstDalcExtras model_GSTReport = new Support.GstDalcExtras(this.obj_GSTApplicatationClass);
            return model_GSTReport.GetGSTR4Json(ProcName, AssesseeId, PremiseId, Fyear, Month, ref webexception);
        }

        #region TDS Credit
       
        /// <summary>
        /// Decrypts the payload and calls Model.gstr2_tdscredit.Insert.
        /// gstr2_tdscredit_DALC_GetDatagstr2_Insert below takes the same path.
        /// </summary>
        public bool gstr2_tdscredit_DALC_Insertgstr2_tdscredit(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.gstr2_tdscredit model_gstr2_tdscredit = new Model.gstr2_tdscredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Takes no filter; the rows come back exactly as GetDatagstr2_tdscreditList returns them.
        /// </summary>
        public DataSet gstr2_tdscredit_DALC_GetDatagstr2_tdscreditList(ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.gstr2_tdscredit model = new Model.gstr2_tdscredit(this.obj_GSTApplicatationClass);
            return model.GetDatagstr2_tdscreditList(ref webexception);
        }

        /// <summary>
        /// The id is double and forwarded unchanged to GetDatagstr2_tdscreditById.
        /// </summary>
        public DataSet gstr2_tdscredit_DALC_GetDatagstr2_tdscreditById(double prmgstr2_tdscreditId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.gstr2_tdscredit model = new Model.gstr2_tdscredit(this.obj_GSTApplicatationClass);
            return model.GetDatagstr2_tdscreditById(prmgstr2_tdscreditId, ref webexception);
        }

        /// <summary>
        /// Runs the same steps as gstr2_tdscredit_DALC_Insertgstr2_tdscredit: decrypt, build
        /// gstr2_tdscredit, call Insert. Both names therefore reach one model method.
        /// </summary>
        public bool gstr2_tdscredit_DALC_GetDatagstr2_Insert(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.gstr2_tdscredit model_gstr2_tdscredit = new Model.gstr2_tdscredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Decrypts the payload and calls gstr2_tdscredit.Update on a new instance.
        /// </summary>
        public bool gstr2_tdscredit_DALC_Update(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.gstr2_tdscredit model_gstr2_tdscredit = new Model.gstr2_tdscredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.Update(lst, ref webexception);
        }
        #endregion

     #region 14 ITC_ReversalR2
      
        /// <summary>
        /// Decrypts and calls Model.GST_ITC_ReversalR2.Insert. GST_ITC_ReversalR2_DALC_Insert below
        /// takes the same path.
        /// </summary>
        public bool GST_ITC_ReversalR2_DALC_InsertGST_ITC_ReversalR2(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_ITC_ReversalR2 model_GST_ITC_ReversalR2 = new Model.GST_ITC_ReversalR2(this.obj_GSTApplicatationClass);
            return model_GST_ITC_ReversalR2.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Takes no filter and returns the model's full ITC reversal list as given.
        /// </summary>
        public DataSet GST_ITC_ReversalR2_DALC_GetDataGST_ITC_ReversalR2List(ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_ITC_ReversalR2 model = new Model.GST_ITC_ReversalR2(this.obj_GSTApplicatationClass);
            return model.GetDataGST_ITC_ReversalR2List(ref webexception);
        }

        /// <summary>
        /// Forwards the double id unchanged to GetDataGST_ITC_ReversalR2ById.
        /// </summary>
        public DataSet GST_ITC_ReversalR2_DALC_GetDataGST_ITC_ReversalR2ById(double prmGST_ITC_ReversalR2Id, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_ITC_ReversalR2 model = new Model.GST_ITC_ReversalR2(this.obj_GSTApplicatationClass);
            return model.GetDataGST_ITC_ReversalR2ById(prmGST_ITC_ReversalR2Id, ref webexception);
        }

        /// <summary>
        /// Performs the same decrypt-and-Insert sequence as
        /// GST_ITC_ReversalR2_DALC_InsertGST_ITC_ReversalR2, through its own GST_ITC_ReversalR2
        /// instance.
        /// </summary>
        public bool GST_ITC_ReversalR2_DALC_Insert(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_ITC_ReversalR2 model_GST_ITC_ReversalR2 = new Model.GST_ITC_ReversalR2(this.obj_GSTApplicatationClass);
            return model_GST_ITC_ReversalR2.Insert(lst, ref webexception);
        }
        #endregion




        #region GST_TallyLedgerMaster

        /// <summary>
        /// Decrypts the payload and inserts it through Model.GST_TallyLedgerMaster.
        /// </summary>
        public bool gst_TallyLedgerMaster_DALC_Insert(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_TallyLedgerMaster model_GST_TallyLedgerMaster = new Model.GST_TallyLedgerMaster(this.obj_GSTApplicatationClass);
            return model_GST_TallyLedgerMaster.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Takes no filter; the scope of the ledger list is set inside
        /// GetDatagst_TallyLedgerMasterList.
        /// </summary>
        public DataSet gst_TallyLedgerMaster_DALC_GetDatagst_TallyLedgerMasterList(ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_TallyLedgerMaster model = new Model.GST_TallyLedgerMaster(this.obj_GSTApplicatationClass);
            return model.GetDatagst_TallyLedgerMasterList(ref webexception);
        }

        /// <summary>
        /// Forwards the double id unchanged to GetDatagst_TallyLedgerMasterById.
        /// </summary>
        public DataSet gst_TallyLedgerMaster_DALC_GetDatagst_TallyLedgerMasterById(double prmgst_TallyLedgerMasterId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_TallyLedgerMaster model = new Model.GST_TallyLedgerMaster(this.obj_GSTApplicatationClass);
            return model.GetDatagst_TallyLedgerMasterById(prmgst_TallyLedgerMasterId, ref webexception);
        }

        #endregion


        #region GST_ImportTally 

        /// <summary>
        /// Reads through Support.LookupDataAccess using assessee and premise only. No year or month
        /// is passed, so any period narrowing happens in GetMasterData.
        /// </summary>
        public DataSet ImportTallyData_DALC_GetMasterData(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Support.LookupDataAccess model = new Support.LookupDataAccess(this.obj_GSTApplicatationClass);
            return model.GetMasterData(Assesseeid, PremiseId, ref webexception);
        }
        #endregion    

        #region 4A_Int_ITC_ReceivedR
        /// <summary>
        /// Decrypts the payload and inserts it through Model.GST_2IntermediateData.
        /// </summary>
        public bool GST_2IntermediateData_DALC_IntermediateData4ITCReceivedRegister(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_2IntermediateData model_GST_2IntermediateData = new Model.GST_2IntermediateData(this.obj_GSTApplicatationClass);
            return model_GST_2IntermediateData.Insert(lst, ref webexception);
        }
     
        /// <summary>
        /// Month comes before year here, the reverse of most readers in this class, and there is no
        /// assessee or premise argument. Both values are int, so a call passing (fyear, month)
        /// compiles and forwards them into the wrong slots.
        /// </summary>
        public DataSet DALC_GetIntermediateData4ITCReceived(int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_2IntermediateData model_GST_2IntermediateData = new Model.GST_2IntermediateData(this.obj_GSTApplicatationClass);
            return model_GST_2IntermediateData.GetIntermediateData4ITCReceived(MonthId, Fyear, ref webexception);
        }



        #endregion

        #region 4A_ITC_ReceivedR
        /// <summary>
        /// Decrypts the payload and inserts it through Model.GST2ITCReceived, a different model
        /// from the intermediate-data insert above.
        /// </summary>
        public bool GST2ITCReceived_DALC_ITCReceivedRegister(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST2ITCReceived model_GST2ITCReceived = new Model.GST2ITCReceived(this.obj_GSTApplicatationClass);
            return model_GST2ITCReceived.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Like the intermediate reader, this takes month before year and no assessee or premise,
        /// then returns GetITCReceivedData's DataSet.
        /// </summary>
        public DataSet DALC_GetITCReceivedData(int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST2ITCReceived model_GST2ITCReceived = new Model.GST2ITCReceived(this.obj_GSTApplicatationClass);
            return model_GST2ITCReceived.GetITCReceivedData(MonthId, Fyear, ref webexception);
        }
        #endregion

        #region 1B GST_B2CSA
        // Description: Code to insert B2CSA 

        public bool GST_1B2CSA_DALC_GST_B2CSARegister(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            // Decrypts the payload and inserts it through Model.GST_B2CSA. It is the only wrapper
            // shown for that model.
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_B2CSA model_GST_B2CSA = new Model.GST_B2CSA(this.obj_GSTApplicatationClass);
            return model_GST_B2CSA.Insert(lst, ref webexception);
        }

        #endregion

        #region 2A TCS Credit
        /// <summary>
        /// Uses Model.GST_2ATCSCredit, not the GST_TCSCredit used by the GST_2TCSCreditReceived
        /// methods, although the method names differ by one letter.
        /// </summary>
        public bool GST_2ATCSCreditReceived_DALC_InsertTCSCredit(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_2ATCSCredit model_GST_TCSCredit = new Model.GST_2ATCSCredit (this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Decrypts the payload and calls GST_2ATCSCredit.Update on a fresh instance.
        /// </summary>
        public bool GST_2ATCSCreditReceived_DALC_UpdateTCSCredit(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_2ATCSCredit model_GST_TCSCredit = new Model.GST_2ATCSCredit(this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.Update(lst, ref webexception);
        }

        /// <summary>
        /// Has the same signature as DALC_GSTR2GetTCSCreditData, but the filters go to
        /// GST_2ATCSCredit.GetTCSCreditData.
        /// </summary>
        public DataSet DALC_GSTR2AGetTCSCreditData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_2ATCSCredit model_GST_TCSCredit = new Model.GST_2ATCSCredit(this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.GetTCSCreditData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Forwards the same four filters to GST_2ATCSCredit.GetTCSCreditDataForCompare.
        /// </summary>
        public DataSet DALC_GSTR2AGetTCSCreditDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_2ATCSCredit model_GST_TCSCredit = new Model.GST_2ATCSCredit(this.obj_GSTApplicatationClass);
            return model_GST_TCSCredit.GetTCSCreditDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion
   


        #region GST_ImportFromTally 
        /// <summary>
        /// Decrypts the payload and inserts it through Model.GSTImportFromTally. The delete below
        /// uses the same model type without any decryption.
        /// </summary>
        public bool GSTImportFromTally_DALC_ImportFromTallyRegister(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GSTImportFromTally model_GST_ImportFromTally = new Model.GSTImportFromTally(this.obj_GSTApplicatationClass);
            return model_GST_ImportFromTally.Insert(lst, ref webexception);
        }
        /// <summary>
        /// Filters by assessee and premise only and returns GetImportFromTallyData's result.
        /// </summary>
        public DataSet DALC_GetImportFromTallyData(double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GSTImportFromTally model = new Model.GSTImportFromTally(this.obj_GSTApplicatationClass);
            return model.GetImportFromTallyData(AssesseeId, PremiseId, ref webexception);
        }
        #endregion
        #region Import From Tally  
        /// <summary>
        /// The ArrayList DelQuery is passed through as is, not decrypted, together with assessee,
        /// premise, year and month. Its elements are typed object, so nothing here checks what they
        /// contain.
        /// </summary>
        public bool TallyImportSettingMas_DALC_DeleteImportdata( long AssesseeId, long Premiseid, int Fyear,  int Monthid, System.Collections.ArrayList DelQuery, ref WebtelException.WebtelException webexception)
        {
            Model.GSTImportFromTally model_import = new Model.GSTImportFromTally(this.obj_GSTApplicatationClass);
            return model_import.DeleteImportdata(AssesseeId, Premiseid, Fyear, Monthid, DelQuery, ref webexception);
        }
        #endregion



        #region GSTR2A TDS Credit

        /// <summary>
        /// Forwards assessee and premise as double and year and month as int to
        /// Model.GSTR2A_TDSCredit. This model is separate from the gstr2_tdscredit used above.
        /// </summary>
        public DataSet GSTR2A_TDSCredit_DALC_GetDataGSTR2A_TDSCredit(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GSTR2A_TDSCredit model_gstr2_tdscredit = new Model.GSTR2A_TDSCredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.GetDataGSTR2A_TDSCredit(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// Takes the same filters as the reader above and calls GetDataGSTR2A_TDSCreditForCompare.
        /// </summary>
        public DataSet GSTR2A_TDSCredit_DALC_GetDataGSTR2A_TDSCreditForCompare(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GSTR2A_TDSCredit model_gstr2_tdscredit = new Model.GSTR2A_TDSCredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.GetDataGSTR2A_TDSCreditForCompare(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// Forwards a double id unchanged to GetDataGSTR2A_TDSCreditById.
        /// </summary>
        public DataSet GSTR2A_TDSCredit_DALC_GetDataGSTR2A_TDSCreditById(double prmgstr2_tdscreditId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GSTR2A_TDSCredit model_gstr2_tdscredit = new Model.GSTR2A_TDSCredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.GetDataGSTR2A_TDSCreditById(prmgstr2_tdscreditId, ref webexception);
        }

        /// <summary>
        /// Decrypts the payload and calls GSTR2A_TDSCredit.Insert.
        /// </summary>
        public bool GSTR2A_TDSCredit_DALC_Insert(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GSTR2A_TDSCredit model_gstr2_tdscredit = new Model.GSTR2A_TDSCredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Decrypts the payload and calls GSTR2A_TDSCredit.Update.
        /// </summary>
        public bool GSTR2A_TDSCredit_DALC_Update(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GSTR2A_TDSCredit model_gstr2_tdscredit = new Model.GSTR2A_TDSCredit(this.obj_GSTApplicatationClass);
            return model_gstr2_tdscredit.Update(lst, ref webexception);
        }

        #endregion
       
        
        #region 4A OutwardSupplies Register
        /// <summary>
        /// Decrypts the payload and inserts it through Model.GST_OutwardSuppliesRegister.
        /// </summary>
        public bool GST4OutwardSupplies_DALC_OutwardSuppliesRegister(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_OutwardSuppliesRegister model_GST_OutwardSuppliesRegister = new Model.GST_OutwardSuppliesRegister(this.obj_GSTApplicatationClass);
            return model_GST_OutwardSuppliesRegister.Insert(lst, ref webexception);
        }

        /// <summary>
        /// The month is short here, so an int month needs an explicit cast, for example (short)4.
        /// The year stays int.
        /// </summary>
        public DataSet OutSupplies_DALC_GetDataOutwardSupplies(double Assesseeid, double PremiseId, int Fyear, short MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_OutwardSuppliesRegister modelOutwardSuppliesRegister = new Model.GST_OutwardSuppliesRegister(this.obj_GSTApplicatationClass);
            return modelOutwardSuppliesRegister.GetDataOutwardSupplies(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Takes the same filter types as GetDataOutwardSupplies, including the short month, and
        /// calls the amendment reader on its own instance.
        /// </summary>
        public DataSet OutSupplies_DALC_GetDataOutwardSuppliesAmendment(double Assesseeid, double PremiseId, int Fyear, short MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_OutwardSuppliesRegister modelOutwardSuppliesRegister = new Model.GST_OutwardSuppliesRegister(this.obj_GSTApplicatationClass);
            return modelOutwardSuppliesRegister.GetDataOutwardSuppliesAmendment(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion

        #region 2A ISD Credit
        /// <summary>
        /// ISD credit for 2A goes through Support.GstAuxDalc. The 2ISD update at the top of the
        /// class uses Support.SecondaryDalc instead.
        /// </summary>
        public bool GST_2AISDCreditReceived_DALC_Insert(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Support.GstAuxDalc model_2AISD = new Support.GstAuxDalc(this.obj_GSTApplicatationClass);
            return model_2AISD.Insert(lst, ref webexception);
        }


        /// <summary>
        /// Decrypts the payload and calls GstAuxDalc.Update.
        /// </summary>
        public bool GST_2AISDCreditReceived_DALC_Update(Byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Support.GstAuxDalc model_2AISD = new Support.GstAuxDalc(this.obj_GSTApplicatationClass);
            return model_2AISD.Update(lst, ref webexception);
        }

        /// <summary>
        /// Calls GetISD_2ISDCreditReceivedListForCompare on GstAuxDalc. It is not the
        /// GetISDListForCompare used by the 2ISD wrapper above.
        /// </summary>
        public DataSet GST_2AISDCreditReceived_DALC_GetISDListForCompare(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Support.GstAuxDalc model_2ISD = new Support.GstAuxDalc(this.obj_GSTApplicatationClass);
            return model_2ISD.GetISD_2ISDCreditReceivedListForCompare(Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
        }

        #endregion


       
        #region GST_TallyCompanyList
        /// <summary>
        /// Takes no filter and returns the company list from Model.GST_TallyCompList.GetCompList.
        /// </summary>
        public DataSet GST_TallyCompList_DALC_GetCompList(ref WebtelException.WebtelException webex)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_TallyCompList Cls = new Model.GST_TallyCompList(this.obj_GSTApplicatationClass);
            return Cls.GetCompList(ref webex);
        }
        /// <summary>
        /// Passes the ArrayList of ids to GST_TallyCompList.Remove unchanged; no decryption applies
        /// because the ids do not arrive as a byte array.
        /// </summary>
        public bool GST_TallyCompList_Remove(System.Collections.ArrayList Id, ref WebtelException.WebtelException webex)
        {
            Model.GST_TallyCompList Cls = new Model.GST_TallyCompList(this.obj_GSTApplicatationClass);
            return Cls.Remove(Id, ref webex);
        }
        /// <summary>
        /// Decrypts the payload and calls GST_TallyCompList.Insert.
        /// </summary>
        public bool GST_TallyCompList_Insert(byte[] bData, ref WebtelException.WebtelException webex)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_TallyCompList Cls = new Model.GST_TallyCompList(this.obj_GSTApplicatationClass);
            return Cls.Insert(lst, ref webex);
        }
        #endregion


        #region GSTR2ms_BusinessVerticalMaster
        /// <summary>
        /// Decrypts the payload and inserts it through Model.GST_BusinessPlace.
        /// </summary>
        public bool GST_BusinessPlace_DALC_InsertGST_BusinessPlace(byte[] bData, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(bData);
            Model.GST_BusinessPlace model_GST_BusinessPlace = new Model.GST_BusinessPlace(this.obj_GSTApplicatationClass);
            return model_GST_BusinessPlace.Insert(lst, ref webexception);
        }

        /// <summary>
        /// Filters by a long business vertical id and returns GetDataGST_BusinessPlaceList's
        /// DataSet.
        /// </summary>
        public DataSet GST_BusinessPlace_DALC_GetDataGST_BusinessPlaceList(long BusinessVerticalId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_BusinessPlace model = new Model.GST_BusinessPlace(this.obj_GSTApplicatationClass);
            return model.GetDataGST_BusinessPlaceList(BusinessVerticalId, ref webexception);
        }

        /// <summary>
        /// Forwards a double id unchanged to GetDataGST_BusinessPlaceById.
        /// </summary>
        public DataSet GST_BusinessPlace_DALC_GetDataGST_BusinessPlaceById(double prmGST_BusinessPlaceId, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_BusinessPlace model = new Model.GST_BusinessPlace(this.obj_GSTApplicatationClass);
            return model.GetDataGST_BusinessPlaceById(prmGST_BusinessPlaceId, ref webexception);
        }


        /// <summary>
        /// Forwards the place id and an int flag to GST_BusinessPlace.UpdateDelFlag.
        /// GST_PremiseMaster_DALC_UpdateDelFlag at the end of the class calls PremiseMaster
        /// instead.
        /// </summary>
        public bool GST_BusinessPlace_DALC_UpdateDelFlag(long BusinessPlaceId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            Model.GST_BusinessPlace model = new Model.GST_BusinessPlace(this.obj_GSTApplicatationClass);
            return model.UpdateDelFlag(BusinessPlaceId, DelFlag, ref webexception);
        }

        /// <summary>
        /// Despite the PremiseMaster prefix, this builds Model.GST_BusinessPlace and returns its
        /// GetUnitCode result for the premise and user code.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetUnitCode(long PremiseId, long userCode, ref WebtelException.WebtelException webexception)
        {           
            Model.GST_BusinessPlace  model = new Model.GST_BusinessPlace (this.obj_GSTApplicatationClass);
            return model.GetUnitCode(PremiseId, userCode, ref webexception);
        }
        /// <summary>
        /// Takes the same arguments as GetUnitCode but calls GetUnitCode_SingleUser on
        /// GST_BusinessPlace.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetUnitCode_SingleUser(long PremiseId, long userCode, ref WebtelException.WebtelException webexception)
        {
            Model.GST_BusinessPlace model = new Model.GST_BusinessPlace(this.obj_GSTApplicatationClass);
            return model.GetUnitCode_SingleUser(PremiseId, userCode, ref webexception);
        }
        #endregion        

        
        #region 10 GST_CMP08
       
        /// <summary>
        /// Decrypts the payload and calls InsertGST_Cmp08 on Model.GST_Cmp08. That method name
        /// differs from the Insert used by most models here.
        /// </summary>
        public bool InsertGST_Cmp08_DALC(Byte[] barray, ref WebtelException.WebtelException webexception)
        {
            List<GSTEntity.EntityPChild> lst = WEP_enDecrypt.DecryptObjects(barray);
            Model.GST_Cmp08 model_GST_Cmp08 = new Model.GST_Cmp08(this.obj_GSTApplicatationClass);
            return model_GST_Cmp08.InsertGST_Cmp08(lst, ref webexception);
        }
      
        /// <summary>
        /// Month comes before year in this signature. The model's result is passed through
        /// WEP_enDecrypt.EncryptObject and those bytes are returned, so unlike the other readers
        /// here a caller gets a byte array, not a DataSet.
        /// </summary>
        public byte[] GetGST_Cmp08_DALC(double Assesseeid, double PremiseId,int monthId, int fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet loDataSet = new DataSet();
            Model.GST_Cmp08 model_GST_Cmp08 = new Model.GST_Cmp08(this.obj_GSTApplicatationClass);
            return WEP_enDecrypt.EncryptObject(model_GST_Cmp08.GetGST_Cmp08(Assesseeid, PremiseId, monthId, fyear, ref webexception));
        }
        #endregion

        #region GST_Admin

        /// <summary>
        /// This overload takes the id as a string; the one further down takes a long. The res
        /// string is passed by ref, so whatever PremiseMaster.IsBusinessVerticalUsed assigns to it
        /// reaches the caller alongside the bool. A call with "12" binds here, and one with 12L
        /// binds to the long overload.
        /// </summary>
        public bool GST_PremiseMaster_DALC_IsBusinessVerticalUsed(string BusinessVerticalId, ref WebtelException.WebtelException webexception, ref string res)
        {
            Model.PremiseMaster model = new Model.PremiseMaster(this.obj_GSTApplicatationClass);
            return model.IsBusinessVerticalUsed(BusinessVerticalId, ref webexception, ref res);
        }


        /// <summary>
        /// Reads premises by a vertical code string through Model.PremiseMaster.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetPremiseDataByBusVirticalCode(string BusVirticalCode, ref WebtelException.WebtelException webexception)
        {
            Model.PremiseMaster model = new Model.PremiseMaster(this.obj_GSTApplicatationClass);
            return model.GetPremiseDataByBusVirticalCode(BusVirticalCode, ref webexception);
        }

        /// <summary>
        /// Reads premises by unit code through GST_BusinessPlace, not PremiseMaster, although it
        /// shares the GST_PremiseMaster prefix with the method above.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetPremiseDataByUnitCode(string UnitCode, ref WebtelException.WebtelException webexception)
        {
            Model.GST_BusinessPlace model = new Model.GST_BusinessPlace(this.obj_GSTApplicatationClass);
            return model.GetPremiseDataByUnitCode(UnitCode, ref webexception);
        }
        #endregion
        #region GST_Admin

        /// <summary>
        /// This is the long overload of IsBusinessVerticalUsed. An int argument such as 12 converts
        /// implicitly to long and binds here, never to the string overload.
        /// </summary>
        public bool GST_PremiseMaster_DALC_IsBusinessVerticalUsed(long BusinessVerticalId, ref WebtelException.WebtelException webexception, ref string res)
        {
            Model.PremiseMaster model = new Model.PremiseMaster(this.obj_GSTApplicatationClass);
            return model.IsBusinessVerticalUsed(BusinessVerticalId, ref webexception, ref res);
        }


        #endregion    

        #region Web Service for API
        /// <summary>
        /// Forwards the GSTIN string unchanged to PremiseMaster.GetPremiseDataByGSTINForAPI and
        /// returns its DataSet.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetPremiseDataByGSTINForAPI(string GSTIN, ref WebtelException.WebtelException webexception)
        {
            Model.PremiseMaster model_gstpremise = new Model.PremiseMaster(this.obj_GSTApplicatationClass);
            return model_gstpremise.GetPremiseDataByGSTINForAPI(GSTIN, ref webexception);

        }

        #endregion  

        #region GST_Master
        /// <summary>
        /// Passes the vertical id and an int flag to PremiseMaster.UpdateDelFlag. Which rows
        /// change, and what each flag value means, is decided in that model.
        /// </summary>
        public bool GST_PremiseMaster_DALC_UpdateDelFlag(long BusinessVerticalId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            Model.PremiseMaster model = new Model.PremiseMaster(this.obj_GSTApplicatationClass);
            return model.UpdateDelFlag(BusinessVerticalId, DelFlag, ref webexception);
        }
        #endregion                
    }
}
