/*
 * Builds GSTR1A sale register records in memory and sends them through objDalc for insert, update
 * or delete. It also reads invoice data, duplicate-number checks and invoice lists for comparison
 * from the database named by ClientDBName. A caller fills DataGSTR1A_SaleRegisterMaster and
 * DataGSTR1A_ItemwiseSaleRegister, binds them into the working EntityPChild, and appends that
 * record to lstSaleRegister; the insert, update and delete methods serialize the whole list with
 * EnToByte. No method in this class clears the list, so each send includes every record added
 * since construction. Every database method opens the client database, makes one call and closes
 * it, repeating while the user answers Retry to a socket-error dialog.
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
   public partial class GSTR1A_SaleRegisterMaster_BLL : bll_UtilFunction
    {
       
        #region "SaleRegister Master"
       /// <summary>
       /// Set in IfInvoiceExist1A to the communication-failure object when the user declines to
       /// retry.
       /// </summary>
       private BrasatiaException.BrasatiaException ex;
       /// <summary>
       /// Answer from the last socket-error dialog; each method resets it to None at the start of
       /// every attempt, so only a Retry given during that attempt repeats the loop.
       /// </summary>
       private DialogResult dr;
       /// <summary>
       /// Records waiting to be sent; getSaleRegisterRecord1A hands out this same list object, so
       /// changes a caller makes to it change what the next insert, update or delete sends.
       /// </summary>
       private List<EntityPChild> lstSaleRegister;
       /// <summary>
       /// Working record filled by the two bind methods and moved into lstSaleRegister by
       /// AddSaleRegisterRecord1A, after which a new empty one takes its place.
       /// </summary>
       private EntityPChild objSaleRegister;
           

       /// <summary>
       /// Public entity the caller fills before AddGST_SaleRegisterMaster1A; DeleteSaleRegister1A
       /// also writes Id and DeleteRow into it.
       /// </summary>
       public  GSTEntity.GSTR1A_SaleRegisterMaster DataGSTR1A_SaleRegisterMaster;
       public  GSTEntity.GSTR1A_ItemwiseSaleRegister DataGSTR1A_ItemwiseSaleRegister;
       public GSTR1A_SaleRegisterMaster_BLL()
       {
           lstSaleRegister = new List<EntityPChild>();//Step 1
           objSaleRegister = new EntityPChild();//Step 1
           DataGSTR1A_SaleRegisterMaster = new GSTEntity.GSTR1A_SaleRegisterMaster();
           DataGSTR1A_ItemwiseSaleRegister = new GSTEntity.GSTR1A_ItemwiseSaleRegister();
       }

       //Step 2
       public void AddGST_SaleRegisterMaster1A()
       {
           // Binds the master into the working record, which AddGST_ItemwiseSaleRegister1A then
           // reaches through getParent.
           BindDataToParent(objSaleRegister, DataGSTR1A_SaleRegisterMaster);
           DataGSTR1A_SaleRegisterMaster = new GSTEntity.GSTR1A_SaleRegisterMaster();
       }

       public void AddGST_ItemwiseSaleRegister1A()
       {
           // Binds the current itemwise entity under getParent of the working record, then starts
           // a fresh entity for the next item.
           BindDataToChild(getParent(objSaleRegister), DataGSTR1A_ItemwiseSaleRegister);
           DataGSTR1A_ItemwiseSaleRegister = new GSTEntity.GSTR1A_ItemwiseSaleRegister();
       }
       //Step 3
       public void AddSaleRegisterRecord1A()
       {
           // Only records passed through here reach lstSaleRegister and so the database.
           AddObjectToList(lstSaleRegister, objSaleRegister);//Step 4
           objSaleRegister = new EntityPChild();//Step 1
       }

       //Step 5
       public List<EntityPChild> getSaleRegisterRecord1A()
       {
           return lstSaleRegister;
       }

       #region InsertSalesRegister   
       /// <summary>
       /// Returns the data layer's result, or false when an exception ends the loop; the list stays
       /// filled after success, so a second call sends the same records again.
       /// </summary>
       public bool InsertSaleRegister1A(out BrasatiaException.BrasatiaException webexception)
       {
           bool retval = false;
           webexception = new BrasatiaException.BrasatiaException();
           do
           {
               try
               {
                   
                   // Resetting dr at the top of each attempt is what ends the loop after a general
                   // exception, since that handler does not set dr.
                   dr = DialogResult.None;
                   //Step 6
                   byte[] s = lstSaleRegister.EnToByte();
                   bool Open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   retval = objDalc.GSTR1A_InsertSaleRegisterMaster(remoteClient, s, out webexception);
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
               }
           }
           while (dr == DialogResult.Retry);
           return retval;
       }
       #endregion

       #region DELETE FLAG SALE REGISTER RECORD

       /// <summary>
       /// Sends a record through GSTR1A_InsertSaleRegisterMaster rather than a separate data layer
       /// call. Id and DeleteRow = 1 go into the master entity, the master and the details entity
       /// are bound into a new record, and that record is appended to lstSaleRegister. Any other
       /// values the caller left in the master entity, and the details entity as it stands, go with
       /// it.
       /// </summary>
       public bool DeleteSaleRegister1A(long Id,  out BrasatiaException.BrasatiaException webexception)
       {
           bool retval = false;
           webexception = new BrasatiaException.BrasatiaException();
           do
           {
               try
               {
                   dr = DialogResult.None;
                   DataGSTR1A_SaleRegisterMaster.Id= Id;
                   DataGSTR1A_SaleRegisterMaster.DeleteRow = 1;
                   AddGST_SaleRegisterMaster1A(); // Method For Converting Entity ToEntPChild
                   AddGST_ItemwiseSaleRegister1A();
                   AddSaleRegisterRecord1A(); // Add Converted Entity into List<EntPChild>
                   // The whole list is sent, so records added before this call are sent along with
                   // the new one.
                   byte[] s = lstSaleRegister.EnToByte();
                   bool Open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   retval = objDalc.GSTR1A_InsertSaleRegisterMaster(remoteClient, s, out webexception);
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
               }
           }
           while (dr == DialogResult.Retry);
           return retval;
       }
       #endregion  

       #region select InvoiceNo,PartyName ,Premise Addess, BankBranch
       /// <summary>
       /// Returns the DataSet from GSTR1A_GetInvoiceData for InvoiceId, or an empty DataSet if an
       /// exception ends the loop first; the ref webexception is replaced at once, so the caller's
       /// incoming value is not read.
       /// </summary>
       public DataSet GetInvoiceData1A(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
       {
           DataSet ds = new DataSet();
           webexception = new BrasatiaException.BrasatiaException();

           do
           {
               try
               {
                   dr = DialogResult.None;
                   bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   ds = objDalc.GSTR1A_GetInvoiceData(remoteClient, InvoiceId, out webexception);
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
                       // The failure object returned here is not stored, so webexception keeps
                       // what it was last assigned.
                       BrasatiaException.BrasatiaException.GetCommunicationFailure(this);
                   }
               }
               catch (Exception exSOCK)
               {
                   DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
               }
           }
           while (dr == DialogResult.Retry);
           return ds;
       }
       #endregion

       #region If BillNo Already Exist 
       /// <summary>
       /// Returns the data layer's answer on whether InvoiceNo already exists, passing InvoiceId as
       /// well; false also comes back when an exception ends the loop, so false alone does not show
       /// the number is unused.
       /// </summary>
       public bool IfInvoiceExist1A(long InvoiceId, string InvoiceNo, ref BrasatiaException.BrasatiaException webexception)
       {
           bool retval = false;
           webexception = new BrasatiaException.BrasatiaException();

           do
           {
               try
               {
                   dr = DialogResult.None;
                   bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   retval = objDalc.GSTR1A_CheckIfInvoiceNoExist(remoteClient, InvoiceId, InvoiceNo, out webexception);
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
                       // On a declined retry the caller gets the communication-failure object in
                       // webexception, which separates this case from a plain false.
                       ex = BrasatiaException.BrasatiaException.GetCommunicationFailure(this);
                       webexception = ex;
                   }
               }
               catch (Exception exSOCK)
               {
                   DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
               }
           }
           while (dr == DialogResult.Retry);
           return retval;
       }
       #endregion

       #region GET INVOICE LIST FOR COMPARE

       /// <summary>
       /// Fetches the comparison invoice list for the given AssesseeId, PremiseId, Fyear and
       /// MonthId, returning an empty DataSet if an exception ends the loop before assignment.
       /// </summary>
       public DataSet GST1A_GetInvoiceListForCompare(double AssesseeId,double PremiseId,Int32 Fyear,Int32 MonthId,ref BrasatiaException.BrasatiaException webexception)
       {
           DataSet ds = new DataSet();
           webexception = new BrasatiaException.BrasatiaException();

           do
           {
               try
               {
                   dr = DialogResult.None;
                   bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   ds = objDalc.GST1A_GetInvoiceListForCompare(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                       BrasatiaException.BrasatiaException.GetCommunicationFailure(this);
                   }
               }
               catch (Exception exSOCK)
               {
                   DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
               }
           }
           while (dr == DialogResult.Retry);
           return ds;
         
       }
       #endregion  

       #region UPDATE
       /// <summary>
       /// Sends the same pending list as InsertSaleRegister1A, serialized the same way, to
       /// GSTR1A_UpdateSaleRegisterMaster; the list is left as it is afterwards, so records sent by
       /// an insert and an update share it.
       /// </summary>
       public bool UpdateSaleRegister1A(out BrasatiaException.BrasatiaException webexception)
       {
           bool retval = false;
           webexception = new BrasatiaException.BrasatiaException();
           do
           {
               try
               {
                   dr = DialogResult.None;
            
                   //Step 6
                   byte[] s = lstSaleRegister.EnToByte();
                   bool Open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                   retval = objDalc.GSTR1A_UpdateSaleRegisterMaster(remoteClient, s, out webexception);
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
               }
           }
           while (dr == DialogResult.Retry);
           return retval;
       }
     
       #endregion      
        #endregion
    }
}
