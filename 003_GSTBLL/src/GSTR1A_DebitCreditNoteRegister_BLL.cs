/*
 * Builds GSTR1A debit and credit note records in memory and sends them through objDalc. It also
 * runs deletes, lookups and duplicate-number checks against the database named by ClientDBName. A
 * caller fills DataGSTR1A_DebitCreditNoteMaster and DataGSTR1A_DebitCreditNoteDetails, binds them
 * into the working EntityPChild with the two Add methods, then moves that record into the pending
 * list with AddDebitCreditNoteRegisterRecord1A; InsertDebitCreditRegister1A serializes the list
 * with EnToByte and sends it in one call. Each database method opens the client database, makes
 * one objDalc call and closes it, and on a SocketException repeats the whole call while the user
 * answers Retry to a dialog.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Windows.Forms;
using BLL;
using System.Data.SqlClient;
using System.Data;
using System.Xml.Serialization;
using GSTEntity;
using GSTDALC.GSTR1;
using BrasatiaException;

namespace GSTBLL
{
   public  partial class GSTR1A_DebitCreditNoteRegister_BLL : bll_UtilFunction
    {
       
       #region "DebitCreditNoteRegister Master"
       /// <summary>
       /// Holds the communication-failure object built in IfNoteExist1A when the user declines to
       /// retry; that method also copies it into webexception.
       /// </summary>
       private BrasatiaException.BrasatiaException ex;
       /// <summary>
       /// Answer from the last socket-error dialog; every retry loop in this class tests it as its
       /// loop condition.
       /// </summary>
       private DialogResult dr;
       /// <summary>
       /// Holds every finished record added by AddDebitCreditNoteRegisterRecord1A;
       /// InsertDebitCreditRegister1A sends all of them together and empties the list once the
       /// insert succeeds, so a later insert sends only records added after it.
       /// </summary>
       private List<EntityPChild> lstDebitCreditNoteRegister;
       /// <summary>
       /// Working record that the Add methods fill; AddDebitCreditNoteRegisterRecord1A puts it into
       /// the pending list and replaces it with an empty one, so each list entry is a separate
       /// object.
       /// </summary>
       private EntityPChild objDebitCreditNoteRegister;

       /// <summary>
       /// Master entity the caller fills before AddGSTR1A_DebitCreditNoteRegisterMaster; that
       /// method binds it and then replaces it with a new, empty instance.
       /// </summary>
       public GSTEntity.GSTR1A_DebitCreditNoteMaster DataGSTR1A_DebitCreditNoteMaster;
       /// <summary>
       /// Details entity the caller fills before AddGSTR1A_DebitCreditNoteDetails; after each bind
       /// it is replaced, so it can be filled and bound again for the next detail.
       /// </summary>
       public GSTEntity.GSTR1A_DebitCreditNoteDetails DataGSTR1A_DebitCreditNoteDetails;
       /// <summary>
       /// Starts with an empty pending list, an empty working record and empty entities, so the Add
       /// methods can be called without further setup.
       /// </summary>
       public GSTR1A_DebitCreditNoteRegister_BLL()
       {
           lstDebitCreditNoteRegister = new List<EntityPChild>();//Step 1
           objDebitCreditNoteRegister = new EntityPChild();//Step 1
           DataGSTR1A_DebitCreditNoteMaster = new GSTEntity.GSTR1A_DebitCreditNoteMaster();
           DataGSTR1A_DebitCreditNoteDetails = new GSTEntity.GSTR1A_DebitCreditNoteDetails();
       }

       //Step 2
       public void AddGSTR1A_DebitCreditNoteRegisterMaster()
       {
           // The master entity is bound into the working record; the details call reaches that
           // same record through getParent.
           BindDataToParent(objDebitCreditNoteRegister,DataGSTR1A_DebitCreditNoteMaster);
           // Assigning a new instance means the caller's next field values go to a fresh object
           // rather than to the one just bound.
           DataGSTR1A_DebitCreditNoteMaster = new GSTR1A_DebitCreditNoteMaster();
       }

       public void AddGSTR1A_DebitCreditNoteDetails()
       {
           // Binds the current details entity under getParent of the working record; in the Step
           // order it runs after the master for the same record, once per detail.
           BindDataToChild(getParent(objDebitCreditNoteRegister), DataGSTR1A_DebitCreditNoteDetails);
           DataGSTR1A_DebitCreditNoteDetails = new GSTEntity.GSTR1A_DebitCreditNoteDetails();
       }
       //Step 3
       public void AddDebitCreditNoteRegisterRecord1A()
       {
           // The working record is appended only here, so a record whose master and details were
           // bound but never passed through this method is not sent.
           AddObjectToList(lstDebitCreditNoteRegister, objDebitCreditNoteRegister);//Step 4
           objDebitCreditNoteRegister = new EntityPChild();//Step 1
       }

       #region InsertDebitCreditNoteMaster   
       /// <summary>
       /// Returns the data layer's result, or false when an exception ends the loop; webexception
       /// starts as a new object and is then set by the data layer call when that call is reached.
       /// </summary>
       public bool InsertDebitCreditRegister1A(out BrasatiaException.BrasatiaException webexception)
       {
           bool retval = false;
           webexception = new BrasatiaException.BrasatiaException();
           // The loop only repeats while dr is Retry, and the general handler clears dr, so
           // a general exception ends the loop with retval false.
           do
           {
               try
               {
                  
                   //Step 5
                   byte[] s = lstDebitCreditNoteRegister.EnToByte();
                   bool Open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   retval = objDalc.GSTR1A_InsertDebitCreditRegisterMaster(remoteClient, s, out webexception);
                   if (retval)
                   {
                       // When the data layer returns false the list is kept, so a second call
                       // resends those records along with any added since.
                       lstDebitCreditNoteRegister.Clear();
                   }
                   // Close is reached only when no exception was thrown; after an exception the
                   // loop either opens again on Retry or leaves.
                   objDalc.GSTR1A_Close(remoteClient); 
                   break;
               }
               catch (System.Net.Sockets.SocketException exSOCK)
               {
                   // dr is a field, so it may still hold an earlier call's answer; the general
                   // handler below clears it, so only this handler's Retry repeats the loop.
                   dr = BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                   if (dr == DialogResult.Retry)
                   {
                       dr = DialogResult.Retry;
                   }
                   else
                   {
                       BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                   }
               }
               catch (Exception exSOCK)
               {
                   DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
                   dr = DialogResult.None;
               }
           }
           while (dr == DialogResult.Retry);
           return retval;
       }
       #endregion

       #region DELETE FLAG DEBIT CREDIT NOTE REGISTER RECORD

       /// <summary>
       /// Calls the data layer's delete with only the connection, so nothing from the pending list
       /// or the entities in this class is passed. It uses the same open, call, close and
       /// socket-retry loop as InsertDebitCreditRegister1A, and returns false when an exception
       /// ends the loop.
       /// </summary>
       public bool DeleteCreditDebitNoteRegister1A(out BrasatiaException.BrasatiaException webexception)
       {
           bool retval = false;
           webexception = new BrasatiaException.BrasatiaException();
           do
           {
               try
               {
                 
                   bool Open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   retval = objDalc.GSTR1A_DeleteCreditDebitNoteRegisterRecord(remoteClient, out webexception);
                   objDalc.GSTR1A_Close(remoteClient); 
                   break;
               }
               catch (System.Net.Sockets.SocketException exSOCK)
               {
                   dr = BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                   if (dr == DialogResult.Retry)
                   {
                       dr = DialogResult.Retry;
                   }
                   else
                   {
                       BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                   }
               }
               catch (Exception exSOCK)
               {
                   DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
                   dr = DialogResult.None;
               }
           }
           while (dr == DialogResult.Retry);
           return retval;
       }
       #endregion  

       #region select NoteNo,PartyName ,Premise Addess, BankBranch
       /// <summary>
       /// Returns the DataSet from GSTR1A_GetDrCrData for the given InvoiceId, or an empty DataSet
       /// when an exception ends the loop before it is assigned; webexception is passed by ref but
       /// replaced at once, so any value the caller passed in is not read.
       /// </summary>
       public DataSet GetDrCrData1A(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
       {
           DataSet ds = new DataSet();
           webexception = new BrasatiaException.BrasatiaException();

           do
           {
               try
               {
                   bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   ds = objDalc.GSTR1A_GetDrCrData(remoteClient, InvoiceId, out webexception);
                   objDalc.GSTR1A_Close(remoteClient); 
                   break;
               }
               catch (System.Net.Sockets.SocketException exSOCK)
               {
                   dr = BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                   if (dr == DialogResult.Retry)
                   {
                       dr = DialogResult.Retry;
                   }
                   else
                   {
                       // Unlike IfNoteExist1A, the failure object returned here is not stored in
                       // webexception.
                       BrasatiaException.BrasatiaException.GetCommunicationFailure(this);
                   }
               }
               catch (Exception exSOCK)
               {
                   DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
                   dr = DialogResult.None;
               }
           }
           while (dr == DialogResult.Retry);
           return ds;
       }
       #endregion

       #region If BillNo Already Exist 
       /// <summary>
       /// Asks the data layer whether NoteNo already exists for the given party, assessee and
       /// premise, passing NoteId as well; false also comes back when an exception ends the loop,
       /// so false alone does not show the number is unused.
       /// </summary>
       public bool IfNoteExist1A(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
       {
           bool retval = false;
           webexception = new BrasatiaException.BrasatiaException();

           do
           {
               try
               {
                  
                   bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   retval = objDalc.GSTR1A_CheckIfDebitCreditNoteNoExist(remoteClient, NoteId, NoteNo, PartyId, AssesseeId, PremiseId, out webexception);
                   objDalc.GSTR1A_Close(remoteClient); 
                   break;
               }
               catch (System.Net.Sockets.SocketException liEx)
               {
                   dr = BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                   if (dr == DialogResult.Retry)
                   {
                       dr = DialogResult.Retry;
                   }
                   else
                   {
                       // When the user declines to retry, the communication-failure object
                       // replaces webexception so the caller can tell this case from a plain
                       // false.
                       ex = BrasatiaException.BrasatiaException.GetCommunicationFailure(this);
                       webexception = ex;
                   }
               }
               catch (Exception exSOCK)
               {
                   DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
                   dr = DialogResult.None;
               }
           }
           while (dr == DialogResult.Retry);
           return retval;
       }
       #endregion
        #endregion
    }
}
