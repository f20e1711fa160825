/*
 * Builds debit and credit note register records on the client and passes them, along with lookups
 * and reports, to a remote GST database service. The Add* methods bind entity objects into the
 * current EntityPChild record. AddDebitCreditNoteRegisterRecord appends that record to ListPChild
 * and starts a new one, and Insert or UpdateGST4DrCrRegister serialize the whole list into one
 * byte buffer for a single remote call. Every remote method runs the same loop: open the
 * connection for ClientDBName, make one call, close it and break out. A SocketException lets the
 * user choose to run the loop again; any other exception shows a message and ends the loop,
 * returning the method's starting result.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GSTR_4DebitCreditNoteRegister_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException brasatiaException;
        /// <summary>
        /// Controls the retry loops of every remote method here. A loop repeats only while this
        /// holds Retry, which it gets when the user answers Yes after a socket failure, and a
        /// non-network exception sets it to None. Because it is a field, all methods of one
        /// instance share it.
        /// </summary>
        private DialogResult dialogResult;
        /// <summary>
        /// Holds the records completed by AddDebitCreditNoteRegisterRecord, in the order they were
        /// added. Insert and UpdateGST4DrCrRegister serialize this whole list, and getDbCrListR4A
        /// hands out this same list instance.
        /// </summary>
        private List<EntityPChild> ListPChild;
        /// <summary>
        /// The record currently being filled by the Add* bind methods. It is replaced with a new
        /// instance each time it is appended to ListPChild, so binds always go into the record that
        /// has not yet been listed.
        /// </summary>
        private EntityPChild clsPChild;

        /// <summary>
        /// The 4DbCr register and detail entities. Each matching Add* method binds one of them into
        /// clsPChild and then replaces the field with the object returned by its DLC accessor.
        /// </summary>
        public GST_4DbCrPurchaseRegister DataGST_4DbCrPurchaseRegister;
        public GST_4DbCrPurchaseDetails DataGST_4DbCrPurchaseDetails;
        /// <summary>
        /// The master and detail entities used by AddGST4ADrCrNoteMaster and
        /// AddGST4A_DrCrNoteDetails, which bind them and then load the replacement through
        /// GetObject rather than BLGetData.
        /// </summary>
        public GST_DbCrPurchaseMaster Data_GST_DbCrPurchaseMaster;
        public GST_DbCrPurchaseDetails Data_GST_DbCrPurchaseDetails;

        /// <summary>
        /// Dump counterparts of the register and detail entities, bound by the two Dump Add methods
        /// in the same bind-then-replace order.
        /// </summary>
        public GST_4DbCrPurchaseRegister_Dump Data_GST_4DbCrPurchaseRegister_Dump;
        public GST_4DbCrPurchaseDetails_Dump Data_GST_4DbCrPurchaseDetails_Dump;


        /// <summary>
        /// Creates an empty record list, a blank current record and one instance of each bindable
        /// entity, so every Add* method has an object to bind on its first call.
        /// </summary>
        public GSTR_4DebitCreditNoteRegister_BLL()
        {
            ListPChild = new List<EntityPChild>();
            clsPChild = new EntityPChild();
            DataGST_4DbCrPurchaseRegister = new GST_4DbCrPurchaseRegister();
            DataGST_4DbCrPurchaseDetails = new GST_4DbCrPurchaseDetails();
            Data_GST_4DbCrPurchaseRegister_Dump = new GST_4DbCrPurchaseRegister_Dump();
            Data_GST_4DbCrPurchaseDetails_Dump = new GST_4DbCrPurchaseDetails_Dump();
            Data_GST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
            Data_GST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();

        }

        /// <summary>
        /// Binds the register entity into the current record as its entity part, by passing the
        /// record itself to BindEntityClass.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster()
        {

            BindEntityClass(clsPChild, DataGST_4DbCrPurchaseRegister);

            // The field is reloaded only after the bind. The bind therefore uses the object held
            // before this line, and the reloaded object is used on the next call.
            DataGST_4DbCrPurchaseRegister = clsGSTDrCrPurchaseRegisterDLC.BLGetData();
        }

        /// <summary>
        /// Unlike the master binds, detail binds go through clsPChild.GetFunction() and
        /// BindChildClass. The field is then reloaded from clsGST_DbCrPurchaseDetailsDLC.BLGetData.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails()
        {
            BindChildClass(clsPChild.GetFunction(), DataGST_4DbCrPurchaseDetails);

            DataGST_4DbCrPurchaseDetails = clsGST_DbCrPurchaseDetailsDLC.BLGetData();
        }

        /// <summary>
        /// Closes the current record and starts a new one. Add* calls made before this go into the
        /// appended record and calls made after it go into the new one; calling it twice in a row
        /// appends whatever CreateNewInstance returned, with no binds applied.
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord()
        {

            clsList.AddListRecord_Type(ListPChild, clsPChild);
            // Replacing the reference means later binds no longer touch the record that was just
            // appended.
            clsPChild = clsEntityPChild.CreateNewInstance();

        }

        /// <summary>
        /// Sends every record in ListPChild to the remote insert in one serialized buffer. It
        /// returns the remote result, or false when a non-network exception ends the loop or the
        /// loop ends without a successful call. webexception starts as a fresh instance and is
        /// passed by ref to the remote call.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            webexception = new BrasatiaException.BrasatiaException();
            // Each pass opens, calls once and closes. On success, break leaves the loop whatever
            // dialogResult holds, so the while test matters only after an exception.
            do
            {
                try
                {

                    byte[] buffer = null;
                    // Serialization happens inside the loop, so a retry serializes the list again
                    // as it stands at that moment.
                    buffer = clsGetSerializedData.GetSerializedData(ListPChild);

                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    // Result takes the remote value only if the call completes. If it throws,
                    // Result keeps the value it held before.
                    Result = remoteClient.BLInsert(buffer, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    // On a socket failure the user is asked what to do, and Yes is turned into
                    // Retry so the whole open, call, close sequence runs again. For example, two
                    // failures each answered Yes, followed by a success, make three remote
                    // attempts.
                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        // Any answer other than Yes is handed to the form layer. If that call
                        // returns, dialogResult keeps the answer, and the loop repeats only if the
                        // answer was itself Retry.
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    // A non-network error shows a message and clears dialogResult, so the loop
                    // does not run again.
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormLoadException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Although webexception is taken by ref, the caller's value is discarded and replaced
        /// before the remote call. An empty DataSet comes back if a non-network exception ends the
        /// loop.
        /// </summary>
        public DataSet GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGetData(ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormLoadException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Fetches data for one InvoiceId through the BLGetData overload that takes an id. Errors
        /// other than socket failures show the FormOpenException message, not FormLoadException.
        /// </summary>
        public DataSet GetDrCrData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGetData(InvoiceId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Like Insert, this serializes the full ListPChild and sends it, here to
        /// BLUpdateGST4DrCrRegister. The records to update therefore have to be built with the same
        /// Add* sequence and appended to the list first.
        /// </summary>
        public bool UpdateGST4DrCrRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {

                    byte[] buffer = null;
                    buffer = clsGetSerializedData.GetSerializedData(ListPChild);

                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLUpdateGST4DrCrRegister(buffer, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormLoadException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Fetches the list for one assessee, premise, financial year and month. It is the only
        /// query here whose remote result passes through DataCompression before being returned, and
        /// a non-socket exception in that step ends the loop like any other.
        /// </summary>
        public DataSet GetDrCrList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = DataCompression(remoteClient.BLGetData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception));

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Works like GetDrCrList but takes no MonthId, calls BLGetDataYearly and has no
        /// DataCompression step.
        /// </summary>
        public DataSet GetDrCrListYearly(double AssesseeId, double PremiseId, int Fyear,  ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGetDataYearly( AssesseeId, PremiseId, Fyear,  ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Takes the same arguments as GetDrCrList but calls BLGetDataForCompare and returns its
        /// DataSet unchanged.
        /// </summary>
        public DataSet GetDrCrListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGetDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Deletes one note by id. False comes back both from the remote call and when a
        /// non-network exception ends the loop, so false alone does not tell the caller why.
        /// </summary>
        public bool DeleteNoteById(long NoteId, out BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLDelete(NoteId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormLoadException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Asks the server whether a note matching these keys exists, sending NoteId along with the
        /// number, party, assessee, premise, type and year. A non-network exception also returns
        /// false, which reads the same as a note that is absent.
        /// </summary>
        public bool IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLIfNoteExist(NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormLoadException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Isinvalid is passed unchanged to BLGetCurrentMonthData as an int, with no checking in
        /// this method.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, int Isinvalid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, Isinvalid, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// MonthId goes to BLGet4QuarterlyReport unchanged; this method does not convert a month
        /// into a quarter.
        /// </summary>
        public DataSet Get4QuarterlyReport(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGet4QuarterlyReport(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// Returns the live ListPChild, not a copy. Changes the caller makes to it are what Insert
        /// or UpdateGST4DrCrRegister later serialize.
        /// </summary>
        public List<EntityPChild> getDbCrListR4A()
        {
            return ListPChild;

        }

        /// <summary>
        /// Binds the current record's child part into Data_GST_DbCrPurchaseDetails and then reloads
        /// the field from clsGST_DbCrPurchaseDetailsDLC. It shares that DLC with
        /// AddGST_DebitCreditNoteDetails but calls GetObject instead of BLGetData.
        /// </summary>
        public void AddGST4A_DrCrNoteDetails()
        {

            BindChildClass(clsPChild.GetFunction(), Data_GST_DbCrPurchaseDetails);

            Data_GST_DbCrPurchaseDetails = clsGST_DbCrPurchaseDetailsDLC.GetObject();
        }

        /// <summary>
        /// The master counterpart binds clsPChild itself, not GetFunction(), into
        /// Data_GST_DbCrPurchaseMaster and then reloads the field from its DLC.
        /// </summary>
        public void AddGST4ADrCrNoteMaster()
        {
            BindEntityClass(clsPChild, Data_GST_DbCrPurchaseMaster);

            Data_GST_DbCrPurchaseMaster = clsGST_DbCrPurchaseMasterDLC.GetObject();
        }

        /// <summary>
        /// This dump detail bind has to run before AddDebitCreditNoteRegisterRecord for it to be in
        /// the record that gets appended.
        /// </summary>
        public void AddGST4_DrCrNoteDetailsDump()
        {

            BindChildClass(clsPChild.GetFunction(), Data_GST_4DbCrPurchaseDetails_Dump);

            Data_GST_4DbCrPurchaseDetails_Dump = clsGST_4DbCrPurchaseDetails_DumpDLC.GetObject();
        }

        /// <summary>
        /// The dump master bind follows the same bind-then-reload order as the other master
        /// methods.
        /// </summary>
        public void AddGST4ADrCrNoteMasterDump()
        {
            BindEntityClass(clsPChild, Data_GST_4DbCrPurchaseRegister_Dump);

            Data_GST_4DbCrPurchaseRegister_Dump = clsGST_4DbCrPurchaseRegister_DumpDLC.GetObject();
        }

        /// <summary>
        /// Here AssesseeId and PremiseId are long, while GetDrCrList and the queries like it take
        /// double. A caller holding doubles has to cast explicitly, because C# does not convert
        /// double to long implicitly.
        /// </summary>
        public DataSet GetGSTR4SettledNotes(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.GetGSTR4SettledNotes(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// webexception is an out parameter here, yet it is assigned before being passed by ref to
        /// BLGetCDN_EligibilityITC, as C# requires. The returned DataSet is empty if a non-network
        /// exception ends the loop.
        /// </summary>
        public DataSet BLL_GetCDN_EligibilityITC(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGetCDN_EligibilityITC(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// This summary query has the same arguments and error handling as
        /// BLL_GetCDN_EligibilityITC.
        /// </summary>
        public DataSet BLL_GSTR4_DebitCredit_Note_Summary(long AssesseeId,long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGet_GSTR4_DebitCredit_Note_Summary(AssesseeId,PremiseId, Fyear, MonthId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }

        /// <summary>
        /// The rate-wise summary calls BLGet_GSTR4_DebitCredit_Note_SummaryRatewise with the same
        /// arguments and retry handling as the plain summary.
        /// </summary>
        public DataSet BLL_GSTR4_DebitCredit_Note_SummaryRatewise(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool IsConn = remoteClient.OpenGstDBConnection(ClientDBName);

                    Result = remoteClient.BLGet_GSTR4_DebitCredit_Note_SummaryRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);

                    remoteClient.CloseCon();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {

                    dialogResult = clsException.HandleRemoteServerExc(this);

                    if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        dialogResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        clsException.ThrowExceptionToFormLayer(this);
                    }
                }
                catch (System.Exception ex)
                {
                    DialogResult dr;
                    dr = clsException.HandleExcForm_Msg(this, ex, clsMessage.FormLayerExceptionMessages.FormOpenException);
                    dialogResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dialogResult == DialogResult.Retry);

            return Result;
        }
    }
}
