/*
 * Keeps the application's licensing state and its list of network clients in static fields, so
 * every caller and every instance in the process shares one copy. Activation, expiry checks and
 * the encrypted registration file are handled by Service_Provider calls. The methods here mainly
 * choose the file path from the software type and derive a value from the registration ID for
 * those calls. The client-list methods compare the list size with
 * ApplicationConfiguration.GetClintUserMax and the stored user count, so SetNoofUser should run
 * before clients are checked or added; otherwise the count stays 0 and new names are refused.
 * Problems are reported by adding messages to the caller's exception object rather than by
 * throwing.
 */
using System;
using System.Collections;
using System.Data.OleDb;
using System.Xml;
using System.Windows.Forms;
using BLL_GST_ASP;
using GSTEntity;
using GSTEntity.Interface;

namespace GSTDALC
{
	/// <summary> 
	/// Holds the registration, activation and network client information of the application.
	/// </summary>
	[Serializable]
	public partial class ApplicationRegistration_DALC
	{
		#region Properties

        /// <summary>
        /// Shared by every caller, and written both directly and through SetCustomerID.
        /// </summary>
        public static string CustomerID;
        public static GSTUtility.DatabaseType ApplicationDatatype;
        /// <summary>
        /// Static licensing values. The instance methods SetRegID, SetRegInfo, SetRegistrationYear
        /// and SetIsCombo also write these, so a call on any instance changes the value that every
        /// caller sees.
        /// </summary>
        private static string mdl_cdkey;
        private static string mdl_RegsistraId;
        private static int mdl_Year;
        /// <summary>
        /// Upper bound that CheckValidClient and AddClient use once the list is larger than
        /// GetClintUserMax; it stays 0 until SetNoofUser is called.
        /// </summary>
        private static int mdl_NoofUsers;
        private static bool mdl_IsCombo;
        #endregion

        /// <summary>
        /// Stores nothing from the argument, because all state in this class is static.
        /// </summary>
        public ApplicationRegistration_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
		{
		
		}


		#region NEW COSDE FOR NETWORK CONNECTION 
		
		/// <summary>
		/// Client names with spaces removed by StringRemovalSpace. ArrayList.Contains and Remove
		/// use string equality, so matching is exact and case-sensitive.
		/// </summary>
		private static ArrayList lst_ClientList = new System.Collections.ArrayList();
		/// <summary>
		/// Defaults that stay in place until SetMasterAndLavel replaces both.
		/// </summary>
		public static GSTUtility.PartyMasterLavel GlobalPartyLevel = GSTUtility.PartyMasterLavel.BRANCH;
        public static GSTUtility.PartyMasterType GlobalPartyMasterType = GSTUtility.PartyMasterType.RETAILCOMPANY;
        public static void SaveActKeyCommon(string CDKey, int NoOfUser, string RegistrationID)
        {
            // The registration ID is parsed by RegistrationIdParser before the key and user count
            // are passed on.
            Service_Provider.Object.Ser_Master_Provider.SerMasCTS.SaveActivationKey(Support.RegistrationIdParser.Parse(RegistrationID), CDKey, NoOfUser);
        }
        public static bool IsExitApplication(string ClientName, bool IsInternetAvailable, ref long RemainingHours, string RegistrtionID)
        {
            // RemainingHours is filled in by CheckExpiryDates through the ref parameter, and its
            // result is returned unchanged.
            return Service_Provider.Object.Ser_Master_Provider.SerMasCTS.CheckExpiryDates(Service_Provider.Others.Encryption.EncyptPassword(string.Empty, RegistrtionID), ClientName, IsInternetAvailable, ref RemainingHours);
        }
        public static void ReadRegistrationInfo(ref double SavedFyear, ref int SavedNoOfUser, string RegistrtionID, string Softwatetype)
        {
            string path = string.Empty;
            // Compared by exact, case-sensitive value: only "UNIVERSAL" and "WEBSITE" set a path,
            // and any other value passes an empty path to RegistrationDecrypt.
            if (Softwatetype == "UNIVERSAL")
            {
                // The UNIVERSAL path uses a server folder named in IPADDRESS.xml when that file
                // exists next to the web path, and otherwise uses a folder under local application
                // data.
                if (System.IO.File.Exists(GSTApplicatationClass.GetWebPath + "\\IPADDRESS.xml"))
                {
                    // A failure to load the file, or a missing SERVERINFO node (which makes
                    // xmlNodeList[0] null), is swallowed and leaves path empty.
                    try
                    {
                        System.Xml.XmlDocument xMLDocument = new System.Xml.XmlDocument();
                        xMLDocument.Load(GSTApplicatationClass.GetWebPath + "\\IPADDRESS.xml");
                        XmlNodeList xmlNodeList = xMLDocument.SelectNodes("//SERVERINFO");
                        // Only the first SERVERINFO node is used. For example, inner text C:\Data
                        // gives C:\Data\Registration.dll.
                        path = Convert.ToString(xmlNodeList[0].InnerText) + "\\Registration.dll";
                    }
                    catch
                    {
                    }
                }
                else
                {
                    path = Service_Provider.FolderHelper.GetInitilizeFolders(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Service_Provider.Temp") + "\\Registration.dll";
                }
            }
            else if (Softwatetype == "WEBSITE")
            {
                path = GSTApplicatationClass.GetWebPath + "\\Registration.dll";
            }
            // RegistrationDecrypt returns the saved year and user count through the ref
            // parameters. The value it gets is derived from RegistrtionID in the same way
            // SaveRegistrationInfo derives it.
            Service_Provider.Object.SECDirectory.RegistrationDecrypt(Service_Provider.Others.Encryption.EncyptPassword(string.Empty, RegistrtionID), ref SavedFyear, ref SavedNoOfUser, path);
        }
        public static void SaveRegistrationInfo(ref double ActivedYear, ref int NoOfUser, string RegistrtionID, string Softwatetype)
        {
            string path = string.Empty;
            if (Softwatetype == "WEBSITE")
            {
                path = GSTApplicatationClass.GetWebPath + "\\Registration.dll";
            }
            // Only "WEBSITE" sets a path here; any other type passes an empty path.
            Service_Provider.Object.SECDirectory.RegistrationEncrypt(Service_Provider.Others.Encryption.EncyptPassword(string.Empty, RegistrtionID), ActivedYear, NoOfUser, path);
        }
        //getset
        public static void SetCustomerID(string CustID)
        {
            CustomerID = CustID;
        }
        public static string GetCustomerID()
        {
            return CustomerID;
        }
        //get set 
        public static void SetDBType(GSTUtility.DatabaseType Dbtype)
        {
            ApplicationDatatype = Dbtype;
        }
        public static void SetMasterAndLavel(GSTUtility.PartyMasterType MasterType, GSTUtility.PartyMasterLavel PartyLevel)
        {
            GlobalPartyLevel = PartyLevel;
            GlobalPartyMasterType = MasterType;
        }
        public static string GetCDKey()
        {
            return mdl_cdkey;
        }
        public static int GetRegYear()
        {
            return mdl_Year;
        }
        public static string GetRegID()
        {
            return mdl_RegsistraId;
        }
        public static void SetCDKey(string mdl_cdkey)
        {
            ApplicationRegistration_DALC.mdl_cdkey = mdl_cdkey;
        }
        public void SetRegID(string mdl_RegsistraId)
        {
            ApplicationRegistration_DALC.mdl_RegsistraId = mdl_RegsistraId;
        }
        public void SetRegInfo(int mdl_Year)
        {
            ApplicationRegistration_DALC.mdl_Year = mdl_Year;
        }
        #region Get and Set of the RegistrationYear
        /// <summary>
        /// Reads the same field as GetRegYear, and SetRegInfo and SetRegistrationYear both write
        /// that field.
        /// </summary>
        public int GetRegistrationYear()
        {
            return mdl_Year;
        }
        public void SetRegistrationYear(int mdl_RegistrationYear)
        {
            mdl_Year = mdl_RegistrationYear;
        }
        #endregion
        public static void SetNoofUser(int UserNos)
        {
            mdl_NoofUsers = UserNos;
        }
        public static int GetNoofUser()
        {
            return mdl_NoofUsers;
        }
        //Combo Type1
        public void SetIsCombo(bool Combotype)
        {
            mdl_IsCombo = Combotype;
        }
        /// <summary>
        /// Checks whether a client may connect without changing the list. A null list returns
        /// false. When the list holds no more than GetClintUserMax names, any client is accepted.
        /// Above that count, a client is accepted if its stripped name is already listed or the
        /// list is still below mdl_NoofUsers. For example, with GetClintUserMax 0 and mdl_NoofUsers
        /// 3, a fourth new name is refused but any of the three listed names is accepted.
        /// </summary>
        public static bool CheckValidClient(string Clientname, ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            if (lst_ClientList != null)
            {
                //ClintUserMax
                if (lst_ClientList.Count > ApplicationConfiguration.GetClintUserMax)
                {
                    if (lst_ClientList.Contains(Service_Provider.Others.StringHelper.StringRemovalSpace(Clientname)))
                    {
                        Result = true;
                    }
                    else if (lst_ClientList.Count < mdl_NoofUsers)
                    {
                        Result = true;
                    }
                    else
                    {
                        BrasatiaException.MethodInformation.AddException(webexception, MessageTypes.ShowMessage);
                        BrasatiaException.MethodInformation.AddMessage(webexception, "Only " + mdl_NoofUsers.ToString() + " Users are Allowed to login Software in the Same Network");
                        Result = false;
                    }
                }
                else
                {
                    Result = true;
                }
            }
            else
            {
                Result = false;
            }
            return Result;
        }
        //AddClient
        public static bool AddClient(string Clientname, ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            if (lst_ClientList != null)
            {
                if (lst_ClientList.Count > ApplicationConfiguration.GetClintUserMax)
                {
                    if (lst_ClientList.Contains(Service_Provider.Others.StringHelper.StringRemovalSpace(Clientname)))
                    {
                        Result = true;
                    }
                    else if (lst_ClientList.Count < mdl_NoofUsers)
                    {
                        int IndexItem = lst_ClientList.Add(Service_Provider.Others.StringHelper.StringRemovalSpace(Clientname));
                        Result = true;
                    }
                    else
                    {
                        BrasatiaException.MethodInformation.AddException(webexception, MessageTypes.ShowMessage);
                        BrasatiaException.MethodInformation.AddMessage(webexception, "Only " + mdl_NoofUsers.ToString() + " Users are Allowed to login Software in the Same Network");
                        Result = false;
                    }
                }
                else
                {
                    lst_ClientList=new ArrayList();
                    int IndexItem=lst_ClientList.Add(Service_Provider.Others.StringHelper.StringRemovalSpace(Clientname));
                    Result = true;
                }
            }
            else
            {
                Result = false;
            }
            return Result;
        }
        //RemoveClient
        public static bool RemoveClient(string Clientname, ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            try
            {
                if (lst_ClientList != null)
                {
                    //ClintUserMax
                    if (lst_ClientList.Count > ApplicationConfiguration.GetClintUserMax)
                    {
                        if (lst_ClientList.Contains(Service_Provider.Others.StringHelper.StringRemovalSpace(Clientname)))
                        {
                            // ArrayList.Remove deletes only the first matching entry.
                            lst_ClientList.Remove(Service_Provider.Others.StringHelper.StringRemovalSpace(Clientname));
                            Result = true;
                        }
                    }
                }
                if (Result == false)
                {
                    BrasatiaException.MethodInformation.AddMessage(webexception, "Client is not found in Server Directory");
                    BrasatiaException.MethodInformation.AddException(webexception, MessageTypes.ShowMessage);
                }
            }
            catch (Exception ex)
            {
                // Any exception is turned into a message holding its full text, so the caller gets
                // false instead of an exception.
                BrasatiaException.MethodInformation.AddException(webexception, MessageTypes.ShowMessage);
                BrasatiaException.MethodInformation.AddMessage(webexception, ex.ToString());
            }
            return Result;
        }
        public static ArrayList GetClientList()
        {
            // Returns the shared list itself, so changes made by the caller affect later client
            // checks.
            return lst_ClientList;
        }
		
        public static bool IsConnectedToServer()
        {
            return true;
        }
        static string mdl_Serverpath;
        /// <summary>
        /// Set by callers and read back unchanged through mdl_Serverpath.
        /// </summary>
        public static string GetServerPath
        {
            set
            {
                mdl_Serverpath = value;
            }
            get
            {
                return mdl_Serverpath;
            }
        }
		#endregion
    }
}
