using System;
using System.IO;
using System.Net;
using System.Xml;
using System.Windows.Forms;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Http;
using System.Runtime.Remoting.Channels.Tcp;
using GSTDALC;
using WebtelException;
using GSTUtility;

namespace GSTBLL
{
	public class ApplicationRegistration_BLL : bll_UtilFunction
	{
		public static PartyMasterLavel GlobalPartyLevel;
		public static PartyMasterType GlobalPartyMasterType;
		public WebtelException.WebtelException webex;
		DialogResult _dlgResult;
		public int ServerPort;
		public string ServerName = "";
		public ApplicationRegistration_BLL()
		{
		}
		/// <summary>
		/// Registers the client channel for .NET Remoting. The presence of tcpchannel.dll in the
		/// start-up folder picks TCP over HTTP, as it does for the server. ActivateServer checks the same file, so the channel and the
		/// URL scheme always match. Any exception is logged through pgm_throw and the method
		/// returns false; a channel that is already registered makes RegisterChannel throw.
		/// </summary>
		public bool RegisterChanel()
		{
			bool val=false;
			webex =new WebtelException.WebtelException();
			try
			{
				if(File.Exists(Application.StartupPath+"\\tcpchannel.dll"))
				{
					ChannelServices.RegisterChannel(new TcpChannel(),false);
				}
				else
				{
					ChannelServices.RegisterChannel(new HttpChannel(),false);
				}
				val=true;
			}
			catch(System.Exception ex)
			{
				Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [RegisterChanel] "+Instdebug.Exception_Header(ex));
				val=false;
			}
			return val; 
		}

		/// <summary>
		/// Points the remoting proxy type GetRemotClassObject at the server's "WGSTServer". The port
		/// defaults to 8078 and is replaced by the first "serverport" element of Config\portset.xml
		/// (the server's own port file) when that file exists. A missing element or a non-numeric
		/// value shows an error box and keeps 8078. The
		/// user id and password parameters are not read here.
		/// </summary>
		public bool ActivateServer(string serverName, string _userId="", string _Password="")
		{
			bool val=false;
			ServerName=serverName;
			ServerPort=	8078;
			string url = Application.StartupPath+"\\Config\\portset.xml";

			XmlDocument xmlResultDoc;
			XmlNodeList xmlResultList;
			string Strurl;
			do
			{
				try
				{
					xmlResultDoc=new XmlDocument();
					// A null resolver stops the XML load from fetching any external entities or
					// DTDs the file refers to.
					xmlResultDoc.XmlResolver=null;
					xmlResultList=null;
					if(File.Exists(url))
					{
						try
						{
							xmlResultDoc.Load(url);
							xmlResultList=xmlResultDoc.GetElementsByTagName("serverport");
							ServerPort=int.Parse(xmlResultList[0].InnerText);
						}
						catch(System.Exception ex)
						{
							DialogResult dres = ShowMessageError(ex,"GetServerPort()");
						}
					}
					Strurl=null;
					if(File.Exists(Application.StartupPath+"\\tcpchannel.dll"))
					{
						Strurl="tcp://"+ServerName+":" + ServerPort + "/WGSTServer";
					}
					else
					{
						Strurl="http://"+ServerName+":" + ServerPort + "/WGSTServer";
					}

					// A well-known client type can be registered only once per AppDomain, and a
					// second registration throws. Only the first call therefore fixes the URL, and
					// later calls with another server name leave it unchanged.
					if(RemotingConfiguration.IsWellKnownClientType(typeof(GSTDALC.GetRemotClassObject)) == null)
					{
						RemotingConfiguration.RegisterWellKnownClientType(
							typeof(GSTDALC.GetRemotClassObject),
							Strurl);
					}
					
					val=true;
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					// This retry block repeats in every remote call below. Cancel becomes Abort,
					// which ends the loop. Any other answer calls ExitApplication, and the loop
					// repeats only while _dlgResult is Retry. _dlgResult is a field. The general
					// handlers of this method, GetServerPath, GetClientList, Getdbname, SetDBType
					// and SetMasterAndLavel clear it, and IsConnectedToServer's sets it; in the
					// seat and registration calls a value left by an earlier call still decides
					// whether the loop runs again after another error.
					_dlgResult = ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [ActivateServer] "+Instdebug.Exception_Header(ex));
					_dlgResult = DialogResult.None;
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		
		/// <summary>
		/// Asks the server whether this client counts as connected. Each remote call first selects
		/// ClientDBName through ConfigureDatabase, so Getdbname must have filled it beforehand.
		/// </summary>
		public bool IsConnectedToServer()
		{
			bool val=false;
			int RecurasiveCount =0;
			do
			{
				
				try
				{
					webex=new WebtelException.WebtelException();
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					val = remoteClient.ApplicationRegistration_DALC_IsConnectedToServer();
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					// Errors other than socket errors are retried silently three times, 2 seconds
					// apart, before the user sees them. Counts 0, 1 and 2 retry, so that is 4
					// attempts and about 6 seconds in all. Neither OK nor Yes/No gives Retry, so
					// the loop ends after the message.
					if(RecurasiveCount <= 2)
					{
						System.Threading.Thread.Sleep(2000);
						_dlgResult =DialogResult.Retry;
						RecurasiveCount+=1;
					}
					else
					{

						if(WebtelException.WebtelException.GetBaseException(ex) !=null )
						{
							_dlgResult =     MessageBox.Show("Unexpected Error:"+ Instdebug.Exception_Header(ex)+Environment.NewLine+Instdebug.Exception_Header(WebtelException.WebtelException.GetBaseException(ex)), "GST", 	MessageBoxButtons.OK, MessageBoxIcon.Error);
						}
						else
						{
							_dlgResult  = MessageBox.Show("Unexpected Error:"+ Instdebug.Exception_Header(ex), "GST",MessageBoxButtons.YesNo,MessageBoxIcon.Information);
						}

						Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [IsConnectedToServer] "+Instdebug.Exception_Header(ex));
					}
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}

		/// <summary>
		/// Returns the first IPv4 address of the host. It returns an empty string when lookup fails
		/// or the host has no IPv4 address.
		/// </summary>
		string GetIPAddress(string serverName)
		{
			string ip="";
			try
			{
				IPHostEntry host=Dns.GetHostByName(serverName);
				IPAddress[] myArray;
				myArray = host.AddressList;
				for (int i=0;i<myArray.Length;i++)
				{
					IPAddress address = myArray[i];
					// "InterNetwork" is the AddressFamily name for IPv4, so IPv6 entries are
					// skipped.
					if (address.AddressFamily.ToString() == "InterNetwork")
					{
						ip = address.ToString();
						break;
					}
				}
			}
			catch
			{
			}
			return ip;
		}


		public string GetServerPath()
		{
			string val=null;
			do
			{
				try
				{
					webex=(new WebtelException.WebtelException()); 
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					
					val=remoteClient.ApplicationRegistration_DALC_GetServerPath();
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetServerPath] "+Instdebug.Exception_Header(ex));
					_dlgResult = DialogResult.None;
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		public bool CheckValidClient(string Clintname)
		{
			bool val=false;
			do
			{
				try
				{
					webex=(new WebtelException.WebtelException()); 
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					// webex is passed by ref so the server side can report its error details into
					// it.
					val=remoteClient.ApplicationRegistration_DALC_CheckValidClient(Clintname,ref webex);
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [CheckValidClient] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}

		public bool AddClient(string Clintname)
		{
			bool val=false;
			do
			{
				try
				{
					webex=(new WebtelException.WebtelException()); 
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					val=remoteClient.ApplicationRegistration_DALC_AddClient(Clintname,ref webex);
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [AddClient] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		public bool RemoveClient(string Clintname)
		{
			bool val=false;
			do
			{
				try
				{
					webex=(new WebtelException.WebtelException()); 
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					val=remoteClient.ApplicationRegistration_DALC_RemoveClient(Clintname,ref webex);
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [RemoveClient] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		
		public System.Collections.ArrayList GetClientList()
		{
			System.Collections.ArrayList val=null;
			do
			{
					try
					{
						bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
						val=remoteClient.ApplicationRegistration_DALC_GetClientName();
						remoteClient.Close();
						break;
					}
					catch(System.Net.Sockets.SocketException)
					{
						_dlgResult = this.ShowMessageSrvConn();
						if(_dlgResult == DialogResult.Cancel)
						{
							_dlgResult = DialogResult.Abort;
						}
						else
						{
							ExitApplication();
						}
					}
					catch(System.Exception ex)
					{
						Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetClientList] "+Instdebug.Exception_Header(ex));
						_dlgResult = DialogResult.None;
					}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		/// <summary>
		/// Loads the client database name into the static ClientDBName, which every instance then
		/// shares. Call this before any method that runs ConfigureDatabase, or they select an empty
		/// name.
		/// </summary>
		public void Getdbname()
		{
			do
			{
				try
				{
					webex=(new WebtelException.WebtelException()); 
					bll_UtilFunction.ClientDBName =remoteClient.GSTApplicatationClass_Getdbname(); 
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetDbname] "+Instdebug.Exception_Header(ex));
					_dlgResult = DialogResult.None;
				}
			}
			while(_dlgResult == DialogResult.Retry);
		}
		/// <summary>
		/// Sends the database type to the server. No ConfigureDatabase runs first here.
		/// </summary>
		public void SetDBType(DatabaseType Dbtype)
		{
			do
			{
				try
				{
					remoteClient.ApplicationRegistration_DALC_SetDBType(Dbtype);
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetDbname] "+Instdebug.Exception_Header(ex));
					_dlgResult = DialogResult.None;
				}
			}
			while(_dlgResult == DialogResult.Retry);
		}
		/// <summary>
		/// Sets only the process-wide statics and makes no server call.
		/// </summary>
		public void SetMasterAndLavelBLL(PartyMasterType MasterType,PartyMasterLavel PartyLevel )
		{
			ApplicationRegistration_BLL.GlobalPartyLevel=PartyLevel;
			ApplicationRegistration_BLL.GlobalPartyMasterType=MasterType;
		}
		/// <summary>
		/// The statics are set before the remote call, so they keep the new values even if the
		/// server call fails or the user cancels.
		/// </summary>
		public void SetMasterAndLavel(PartyMasterType MasterType,PartyMasterLavel PartyLevel )
		{
			ApplicationRegistration_BLL.GlobalPartyLevel=PartyLevel;
			ApplicationRegistration_BLL.GlobalPartyMasterType=MasterType;
			do
			{
				try
				{
					remoteClient.ApplicationRegistration_DALC_SetMasterAndLavel(MasterType,PartyLevel);
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [SetMasterAndLavel] "+Instdebug.Exception_Header(ex));
					_dlgResult = DialogResult.None;
				}
			}
			while(_dlgResult == DialogResult.Retry);
		}
		public string GetCDKey()
		{
			string val="";
			do
			{
				try
				{
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					val =remoteClient.ApplicationRegistration_DALC_GetCDKey();
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetCDKey] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}

		public string GetRegID()
		{
			string val="";
			do
			{
				try
				{
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					val =remoteClient.ApplicationRegistration_DALC_GetRegID();
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetCDKey] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}

		public int GetNoofUser()
		{
			int val=0;
			do
			{
				try
				{
					bool bval=remoteClient.ConfigureDatabase(bll_UtilFunction.ClientDBName); 
					val =remoteClient.ApplicationRegistration_DALC_GetNoofUser();
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetNoofUser] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}

		public string GetCustomerID() 
		{
			string val="";
			do
			{
				try
				{
					
					val =remoteClient.ApplicationRegistration_DALC_GetCustomerID();
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [GetCustomerID] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		public int GetRegYear()
		{
			int val=0;
			do
			{
				try
				{
					
					val = remoteClient.ApplicationRegistration_DALC_GetRegYear(); 
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [appRegis_GetRegYear] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		
		/// <summary>
		/// ActivedYear and NoOfUser are ref, so the caller receives whatever values the server
		/// writes back.
		/// </summary>
		public void SaveRegistrationInfo(ref double ActivedYear,ref int NoOfUser,string RegistrtionID,string BackupPath)
		{
			 webex=new WebtelException.WebtelException();
			do
			{
				try
				{
					remoteClient.SaveRegistrationInfo(ref ActivedYear,ref NoOfUser,RegistrtionID,BackupPath);
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [SaveRegistrationInfo] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
		}
		/// <summary>
		/// RemainingHours is ref and is updated by the server. The return value is whatever the
		/// server sends back, and it stays false if the call fails.
		/// </summary>
		public bool IsExitApplication(string ClientName,bool IsInternetAvailable,ref long RemainingHours,string RegistrtionID)
		{
			bool val=false;
			webex=new WebtelException.WebtelException();
			do
			{
				
				try
				{
					val=remoteClient.IsExitApplication(ClientName,IsInternetAvailable,ref RemainingHours,RegistrtionID); 
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [IsExitApplication] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
			return val;
		}
		public void SaveActKeyCommon(string CDKey, int NoOfUser,string RegistrationID)
		{
			webex=new WebtelException.WebtelException();
			do
			{
				try
				{
					remoteClient.SaveActKeyCommon(CDKey,NoOfUser,RegistrationID); 
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [SaveActKeyCommon] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
		}
		/// <summary>
		/// SavedFyear and SavedNoOfUser are filled by the server through ref. They keep the
		/// caller's values if the call fails before returning.
		/// </summary>
		public void ReadRegistrationInfo(ref double SavedFyear,ref int SavedNoOfUser,string RegistrtionID,string BackupPath)
		{
			webex=new WebtelException.WebtelException();
			do
			{
				
				try
				{
					remoteClient.ReadRegistrationInfo(ref SavedFyear,ref SavedNoOfUser,RegistrtionID,BackupPath); 
					remoteClient.Close();
					break;
				}
				catch(System.Net.Sockets.SocketException)
				{
					_dlgResult = this.ShowMessageSrvConn();
					if(_dlgResult == DialogResult.Cancel)
					{
						_dlgResult = DialogResult.Abort;
					}
					else
					{
						ExitApplication();
					}
				}
				catch(System.Exception ex)
				{
					Instdebug.pgm_throw (webex,"ApplicationRegistration_BLL [appRegis_ReadRegistrationInfo] "+Instdebug.Exception_Header(ex));
				}
			}
			while(_dlgResult == DialogResult.Retry);
		}
	}
}
