/*
 * Stages GST return and e-invoice sale-register records in memory and passes them, or query
 * parameters, to data-layer calls that use remoteClient. Every data method has the same shape:
 * call CheckAssesseeExitOnlineClientDB, make one data-layer call, disconnect, then leave the loop.
 * On a SocketException the user is asked through messageHandling, and the attempt repeats when the
 * answer leads to Retry. Any other exception goes to FormHandleException, and the method returns
 * the default value it started with. Staging depends on call order: callers fill public entity
 * fields, move them into the current EntityPChild, and then append that child to a list that an
 * insert method serializes to XML.
 */
using System.Collections.Generic;
using BrasatiaException;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using System;
using System.Data;
using System.Linq;
using System.Configuration;
using GSTUtility;
namespace GSTBLL
{
  public partial class Gst_Returns_BLL : bll_UtilFunction
  {
    private BrasatiaException.BrasatiaException funBrasatiaException;
    /// <summary>
    /// Holds the last answer to a socket-failure prompt, and the do-while test of every method
    /// reads it. The socket path always assigns it before that test, and every other path breaks
    /// out first, so a value left over from an earlier call never decides a loop.
    /// </summary>
    private DialogResult funMessageResult;
    /// <summary>
    /// Holds the records waiting for InsertReturnRegister. AddSaleRegisterRecord fills it, and it
    /// is cleared only after a successful insert.
    /// </summary>
    private List<GSTEntity.EntityPChild> listGenerateOutward = new List<EntityPChild>();
    /// <summary>
    /// The record currently being built. AddGST_ReturnMaster writes into it, and
    /// AddSaleRegisterRecord moves it into the pending list.
    /// </summary>
    private GSTEntity.EntityPChild _GSTEntityPChild = new EntityPChild();

    #region Data
    /// <summary>
    /// Callers fill this object's properties and then call AddGST_ReturnMaster, which consumes it
    /// and replaces it with a blank instance.
    /// </summary>
    public GSTEntity.Gst_Returns Data_Gst_Returns = new GSTEntity.Gst_Returns();
    #endregion
    #region Public event part of UI

    
    public Gst_Returns_BLL()
    {
    }

    /// <summary>
    /// Attaches the filled Data_Gst_Returns to the current child and resets the field. Calling
    /// again without refilling it adds an empty Gst_Returns.
    /// </summary>
    public void AddGST_ReturnMaster()
    {
      _GSTEntityPChild.AddTableDataRow(Data_Gst_Returns);
      Data_Gst_Returns = new GSTEntity.Gst_Returns();
    }

    /// <summary>
    /// Appends the current child to the pending list and starts a new one, so the rows added since
    /// the last call stay together as one record.
    /// </summary>
    public void AddSaleRegisterRecord()
    {
      listGenerateOutward.addListdata(_GSTEntityPChild);
      _GSTEntityPChild = new EntityPChild();
    }

    /// <summary>
    /// Sends every pending record in one serialized XML payload and returns the data layer's
    /// result. On success the list is emptied, so the same records are not sent twice. On failure
    /// the records stay queued, and a later call sends them again together with any records added
    /// in the meantime.
    /// </summary>
    public bool InsertReturnRegister(out BrasatiaException.BrasatiaException webexception)
    {
      bool boolreturn = false;
      webexception = new BrasatiaException.BrasatiaException();
      do
      {
        try
        {
          // The list is serialized before connecting, so the payload reflects the list at the
          // start of this attempt, and each retry serializes it again.
          byte[] t = listGenerateOutward.GetXML();
          // Runs before every data call in this file; the data call that follows uses
          // remoteClient.
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.InsertReturnRegister(remoteClient, t, out webexception);
          if (boolreturn)
          {
            listGenerateOutward.Clear();
          }
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          // messageHandling asks the user about the socket failure. Ignore is turned into Retry so
          // the while test repeats the whole attempt, including the database check. Any other
          // answer calls Close, and after that the loop repeats only if the answer was Retry.
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          // Other exceptions are passed to the shared handler, and the loop ends.
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      // Stays false if the connection fails and the user does not retry, or if any other exception
      // occurs.
      return boolreturn;
    }
    /// <summary>
    /// Asks the data layer whether a return of the given type and action is recorded for this
    /// assessee, premise, year and month. False is also the result when the call cannot complete.
    /// </summary>
    public bool CheckIfReturnFiled(long AssesseeId,long PremiseId,int Fyear,int MonthId, GSTUtility.ReturnType objReturnType, GSTUtility.ReturnAction objReturnAction, out BrasatiaException.BrasatiaException webexception)
    {
      bool boolreturn = false;
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.CheckIfReturnFiled(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          // Passes the same tag to FormHandleException as the insert method above, so failures
          // from these lookups share that label.
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
      
    }
    /// <summary>
    /// Fetches the stored return for the same key as CheckIfReturnFiled. When the call fails it
    /// returns an empty DataSet, not null.
    /// </summary>
    public DataSet GetReturnDetails(long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType objReturnType, GSTUtility.ReturnAction objReturnAction, out BrasatiaException.BrasatiaException webexception)
    {
      DataSet boolreturn = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();
      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          // The data layer replaces webexception with its own instance, so callers must read the
          // out value after the call, not the object created above.
          boolreturn = ReturnRegisterData.GetReturnDetails(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }

    /// <summary>
    /// Returns the monthly GSTR1 summary for an assessee, premise, year and month. GetGSTR2Summary,
    /// GetGSTR3Summary and GetGSTR4Summary below take the same arguments and differ only in the
    /// data-layer method they call.
    /// </summary>
    public DataSet GetGSTR1Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId , out BrasatiaException.BrasatiaException webexception)
    {
      DataSet boolreturn = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.GetGSTR1Summary(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }
    /// <summary>
    /// Quarterly variant that takes a month range. Str_MonthId and End_MonthId go to the data layer
    /// unchanged; nothing here checks their order or span.
    /// </summary>
    public DataSet GetGSTR1SummaryQtrly(long AssesseeId, long PremiseId, int Fyear, int Str_MonthId, int End_MonthId, out BrasatiaException.BrasatiaException webexception)
    {
      DataSet boolreturn = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.GetGSTR1SummaryQtrly(remoteClient, AssesseeId, PremiseId, Fyear, Str_MonthId, End_MonthId, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }
    /// <summary>
    /// Same arguments, retry rules and empty-DataSet default as GetGSTR1Summary, using the data
    /// layer's GSTR2 call.
    /// </summary>
    public DataSet GetGSTR2Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
    {
      DataSet boolreturn = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.GetGSTR2Summary(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }
    /// <summary>
    /// Same shape as the other summaries, using the data layer's GSTR3 call.
    /// </summary>
    public DataSet GetGSTR3Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
    {
      DataSet boolreturn = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.GetGSTR3Summary(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }
    /// <summary>
    /// Same shape as the other summaries, using the data layer's GSTR4 call.
    /// </summary>
    public DataSet GetGSTR4Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
    {
      DataSet boolreturn = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.GetGSTR4Summary(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }

    /// <summary>
    /// Returns the data layer's verdict for one month and return type, and false if the call cannot
    /// complete. Its exception tag is CheckInvalidData, unlike the lookups above.
    /// </summary>
    public bool CheckInvalidData(long AssesseeId, long PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType obj_ReturnType, out BrasatiaException.BrasatiaException webexception)
    {
      bool boolreturn = false;
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.CheckInvalidData(remoteClient,AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType,out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "CheckInvalidData");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;     
    }
    /// <summary>
    /// Takes the month as a string and passes ds by reference, so a DataSet the data layer assigns
    /// reaches the caller whatever the boolean result is.
    /// </summary>
    public bool CheckInvalidDataNew(long AssesseeId, long PremiseId, int Fyear, string MonthId, GSTUtility.ReturnType obj_ReturnType, out BrasatiaException.BrasatiaException webexception,ref DataSet ds)
    {
      bool boolreturn = false;
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          boolreturn = ReturnRegisterData.CheckInvalidDataNew(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, out webexception,ref ds);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "CheckInvalidData");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }
    #endregion
  }
  public partial class GST_SAGE_Bll : bll_UtilFunction
  {
    private BrasatiaException.BrasatiaException funBrasatiaException;
    private DialogResult funMessageResult;
    /// <summary>
    /// Holds the last company list fetched. GetCompanyList overwrites it on success and returns it,
    /// so a failed fetch returns the previous list, or the initial empty list.
    /// </summary>
    private List<GSTEntity.GST_TallyCompList> _List = new List<GSTEntity.GST_TallyCompList>();
    #region Public event part of UI



    public GST_SAGE_Bll()
    {
    }

    /// <summary>
    /// Requests an export for one company and period as a byte array and rebuilds a DataSet from it
    /// with the XML deserializer. Returns an empty DataSet if the export or the parsing fails.
    /// </summary>
    public DataSet GetData(string company, string PeriodFrom, string PeriodTo, long Global_AsseesseID, string Global_ELDABEX, out BrasatiaException.BrasatiaException webexception)
    {
      DataSet DS = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();

      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          // The MemoryStream wraps the returned bytes only for the deserializer and is disposed as
          // soon as the DataSet is built.
          using (System.IO.MemoryStream stream = new System.IO.MemoryStream(GST_SAGE_Data.ExportFromTally(remoteClient, company, PeriodFrom, PeriodTo, Global_AsseesseID, Global_ELDABEX)))
          {
            DS = (DataSet)Common.XMLDataDeserializer.XmlDataDeserializer.Deserialize(typeof(DataSet), stream);
          }
          // Logged only after deserialization completes, so the trace marks a parsed result, not
          // just a received one.
          LogTrace("Sage Import Successfull");
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "AddRecievePaymentBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return DS;
    }
    /// <summary>
    /// Fetches the company list under the same retry rules as the other methods. The caller
    /// receives the shared _List instance, not a copy.
    /// </summary>
    public List<GSTEntity.GST_TallyCompList> GetCompanyList()
    {
      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          _List = GST_SAGE_Data.GetCompanyList(remoteClient);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException)
        {
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "gstgstdownload Binding");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return _List;
    }
    #endregion
  }
  public partial class GST_SaleRegisterMasterEinv_BLL : bll_UtilFunction
  {
    #region Local variables
    
      
    /// <summary>
    /// Records queued for InsertSaleEinv. The insert leaves this list untouched, so each later
    /// insert sends every record again unless the caller changes the list returned by
    /// getSaleRegisterRecord.
    /// </summary>
    private List<GSTEntity.EntityPChild> listGenerateOutward = new List<EntityPChild>();
    private GSTEntity.EntityPChild _GSTEntityPChild = new EntityPChild();
    #endregion Local variable
    #region Data
    /// <summary>
    /// Header buffer: fill it, then call AddGST_SaleRegisterMasterEinv.
    /// </summary>
    public GSTEntity.GST_SaleRegisterMasterEinv DataGST_SaleRegisterMasterEinv = new GSTEntity.GST_SaleRegisterMasterEinv();
    /// <summary>
    /// Item buffer: fill it, then call AddGST_ItemwiseSaleRegisterEinv or AddItemToParent; both
    /// methods reset it to a blank instance.
    /// </summary>
    public GSTEntity.GST_ItemwiseSaleRegisterEinv DataGST_ItemwiseSaleRegisterEinv = new GSTEntity.GST_ItemwiseSaleRegisterEinv();
    #endregion
    private DialogResult funMessageResult;

    public GST_SaleRegisterMasterEinv_BLL()
    {

    }
    #region Public event part of UI

    /// <summary>
    /// Moves the header into the current child as a table row and resets the buffer for the next
    /// header.
    /// </summary>
    public void AddGST_SaleRegisterMasterEinv()//GST_SaleRegister Master
    {     
      _GSTEntityPChild.AddTableDataRow(DataGST_SaleRegisterMasterEinv);     
      DataGST_SaleRegisterMasterEinv = new GSTEntity.GST_SaleRegisterMasterEinv();
    }

    /// <summary>
    /// Adds the item through the current child's GetTableData instead of as a row of the child
    /// itself, which is how it differs from AddItemToParent.
    /// </summary>
    public void AddGST_ItemwiseSaleRegisterEinv()
    {     
      _GSTEntityPChild.GetTableData().addDetailData(DataGST_ItemwiseSaleRegisterEinv);    
      DataGST_ItemwiseSaleRegisterEinv = new GSTEntity.GST_ItemwiseSaleRegisterEinv();
    }

    /// <summary>
    /// Closes the current record: the child, with its header and items, joins the queue and a fresh
    /// child is started.
    /// </summary>
    public void AddSaleRegisterRecord()//GST_SaleRegister Master
    {     
      listGenerateOutward.addListdata(_GSTEntityPChild);      
      _GSTEntityPChild = new EntityPChild();
    }
    /// <summary>
    /// Returns the live queue, so any change the caller makes affects what InsertSaleEinv sends.
    /// </summary>
    public List<GSTEntity.EntityPChild> getSaleRegisterRecord()//GST_SaleRegister Master
    {      
      return listGenerateOutward;      
    }  

    /// <summary>
    /// Adds the item directly as a table row of the current child, beside any header row added by
    /// AddGST_SaleRegisterMasterEinv.
    /// </summary>
    public void AddItemToParent()
    {     
      _GSTEntityPChild.AddTableDataRow(DataGST_ItemwiseSaleRegisterEinv);      
      DataGST_ItemwiseSaleRegisterEinv = new GSTEntity.GST_ItemwiseSaleRegisterEinv();    
    }

    /// <summary>
    /// Sends the queued records to the data layer and returns the result of the last send. In the
    /// sliced path the list goes in slices of 1000 records. A failed slice stops the loop, and
    /// records after it are not sent.
    /// </summary>
    public bool InsertSaleEinv(out BrasatiaException.BrasatiaException webexception)
    {
      bool boolreturn = false;
      webexception = new BrasatiaException.BrasatiaException();
      // ai is kept outside the retry loop so a retry resumes after the blocks already sent.
      int ai = 0;
      do
      {
        try
        {
          // When utilconfig.OnlineDatabase equals the looked-up application setting, the records
          // go in slices. Otherwise the whole list goes in one call.
          if (utilconfig.OnlineDatabase == ConfigurationSettings.AppSettings[""])
          {
            CheckAssesseeExitOnlineClientDB(ClientDBName);
            // Size of the slice sent in the current pass.
            int b = 0;
            int reccound = 1000;
            // The first block index comes from ai, so a retry resumes at the first unsent slice.
            // With ai = 0 the start is (0 + 999) / 1000 + 1 = 1; with ai = 1000 it is (1000 + 999)
            // / 1000 + 1 = 2. The upper bound is Count / 1000 + 1, for example 3 for 2500 records.
            for (int i = (ai + reccound - 1) / reccound + 1; i <= (listGenerateOutward.Count() / reccound) + 1; i++)
            {
              // Takes a full slice when more than 1000 records remain from this block's start.
              // With 2500 records, blocks 1 and 2 take 1000 each, and block 3 falls to the last
              // branch with 2500 - 2000 = 500.
              if (listGenerateOutward.Count() - ((i - 1) * reccound) > reccound)
              {
                b = reccound;
              }
              else if (listGenerateOutward.Count() - ((i) * reccound) > reccound)
              {
                break;
              }
              else if (listGenerateOutward.Count() - ((i - 1) * reccound) <= 0)
              {
                break;
              }
              else
              {
                b = listGenerateOutward.Count() - ((i - 1) * reccound);
              }
              // Skip(ai) starts at the first unsent record, so slice boundaries follow ai rather
              // than i.
              byte[] t = listGenerateOutward.Skip(ai).Take(b).ToList().GetXML();
              boolreturn = SaleRegisterEinv_Data.Gst_SaveSalesRegisterEinv(remoteClient, t, out webexception);      
              // Stops on the first rejected slice, so the returned false reflects that failure and
              // later slices are never sent.
              if (!boolreturn)
                break;
              // Advanced only after a successful send. A socket failure inside the loop skips this
              // step, so the retry starts again at the slice that failed.
              ai = ai + b;
            }
            DisConnectClientConnectionString(remoteClient);
            break;
          }
          else
          {
            // Single-call path: the whole list goes as one XML payload, serialized before
            // connecting.
            byte[] t = listGenerateOutward.GetXML();
            CheckAssesseeExitOnlineClientDB(ClientDBName);
            boolreturn = SaleRegisterEinv_Data.Gst_SaveSalesRegisterEinv(remoteClient, t, out webexception);
            DisConnectClientConnectionString(remoteClient);
            break;
          }
        }
        catch (System.Net.Sockets.SocketException ee)
        {
          // The socket failure is logged through utilString before the user is asked how to
          // proceed.
          utilString us = new utilString();
          us.LogTrace(ee);
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "SaveSaleRegisterEinvMasterSBll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return boolreturn;
    }
    /// <summary>
    /// Fetches invoices for one assessee, premise, year and month, and returns an empty DataSet on
    /// failure. webexception is a ref parameter but is overwritten on entry, so the value the
    /// caller passes in is never read.
    /// </summary>
    public DataSet GetInvoiceList(long AssesseeId, long PremiseId, int Fyear, int monthId, ref BrasatiaException.BrasatiaException webexception)
    {
      DataSet dss = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();
      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          dss = SaleRegisterEinv_Data.GetInvoiceList(remoteClient, AssesseeId,PremiseId, Fyear,monthId, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException tet)
        {
          utilString us = new utilString();
          us.LogTrace(tet);

          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "GetProduct_Bll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return dss;
    }
    /// <summary>
    /// Same key, retry rules and ref handling of webexception as GetInvoiceList, returning the
    /// result of the data layer's GetSaleRegisterMaster, or an empty DataSet on failure.
    /// </summary>
    public DataSet GetSaleRegisterMaster(long AssesseeId, long PremiseId, int Fyear, int monthId, ref BrasatiaException.BrasatiaException webexception)
    {
      DataSet dss = new DataSet();
      webexception = new BrasatiaException.BrasatiaException();
      do
      {
        try
        {
          CheckAssesseeExitOnlineClientDB(ClientDBName);
          dss = SaleRegisterEinv_Data.GetSaleRegisterMaster(remoteClient, AssesseeId,PremiseId, Fyear,monthId, out webexception);
          DisConnectClientConnectionString(remoteClient);
          break;
        }
        catch (System.Net.Sockets.SocketException tet)
        {
          utilString us = new utilString();
          us.LogTrace(tet);
          funMessageResult = messageHandling(this);
          if (funMessageResult == DialogResult.Ignore)
          {
            funMessageResult = DialogResult.Retry;
          }
          else
          {
            Close();
          }
        }
        catch (System.Exception ex)
        {
          DialogResult win = FormHandleException(this, ex, "GetProduct_Bll");
          break;
        }
      } while (funMessageResult == DialogResult.Retry);
      return dss;
    }
    #endregion
  }
}
