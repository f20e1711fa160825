/*
 * Reads a staging database configuration from an XML file under the application's base path and
 * turns it into a provider name and a connection string. The constructor first calls
 * LoadStagingConfig, which fills the provider name and the user, service name, password, host,
 * database and port values from the file. The constructor then picks one of three string layouts
 * by that provider name and joins resource-string fragments with those values. If the file is
 * absent, or its provider node matches none of the three expected values, the provider name and
 * the connection string both stay empty.
 */
#region

using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Xml;
using MySql.Data.MySqlClient;
using GSTUtility;
using Oracle.ManagedDataAccess.Client;
using Support;
using WebtelException;

#endregion

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region Global Variables

        private dynamic logger = null;
        private dynamic dataAdapter = null;
        private dynamic dataHandle = null;
        private MySqlTransaction mySqlTransaction = null;
        private SqlTransaction sqlTransaction = null;
        private OracleTransaction oracleTransaction = null;
        protected WebtelException.WebtelException webex;

        private GSTApplicatationClass gstApplication = null;
        private Dictionary<string, string> parameters = null;

        /// <summary>
        /// Stays the empty string when LoadStagingConfig returns an empty provider name, because
        /// none of the three constructor branches then assigns it.
        /// </summary>
        private string connectionString = "";
        /// <summary>
        /// Written twice during construction: LoadStagingConfig resets and sets it directly, and
        /// the constructor then assigns the same returned value.
        /// </summary>
        private string providerName = "";
        #endregion

        #region Constructors
        /// <summary>
        /// The base constructor receives the same application object before any config is read, and
        /// this class keeps its own reference to it.
        /// </summary>
        public GST_StagingErrorList_DALC(GSTApplicatationClass _obj_GSTApplicatationClass)
            : base(_obj_GSTApplicatationClass)
        {
            gstApplication = _obj_GSTApplicatationClass;
            string user, servicename, password, host, database;
            int port;

            // Must run before the branches below, because both the layout choice and every value
            // joined into the connection string come from these out parameters.
            providerName = LoadStagingConfig(out user, out servicename, out password, out host, out database, out port);

            // The stored name passes through Converter.ToText and ClientNameNormalizer.Normalize
            // before each comparison. The three checks are tested in order and only the first
            // match builds a string.
            if (StringEquality.AreEqual(ClientNameNormalizer.Normalize(Converter.ToText(providerName)), EncodedResourceLoaderSecondary.GetString(855)))
            {
                // Alternates fixed fragments with config values in the order user, service name,
                // password, host, database, so each fragment comes before the value it labels. An
                // empty value from a missing XML node still leaves its fragment in place.
                connectionString = StringConcatenator.Concat(new string[]
                {
                    EncodedResourceLoaderSecondary.GetString(1328), user,
                    EncodedResourceLoaderSecondary.GetString(1343), servicename,
                    EncodedResourceLoaderSecondary.GetString(1364), password,
                    EncodedResourceLoaderSecondary.GetString(1383), host,
                    EncodedResourceLoaderSecondary.GetString(1404), database
                });
            }

            else

                if (StringEquality.AreEqual(ClientNameNormalizer.Normalize(Converter.ToText(providerName)), EncodedResourceLoaderSecondary.GetString(604226)))
            {
                // Uses user, service name, password and host but no database value, and a closing
                // fragment follows the host. The host fragment is the same resource as in the
                // first layout.
                connectionString = StringConcatenator.Concat(new string[]
                {
                    EncodedResourceLoaderSecondary.GetString(1626), user,
                    EncodedResourceLoaderSecondary.GetString(1651), servicename,
                    EncodedResourceLoaderSecondary.GetString(1686), password,
                    EncodedResourceLoaderSecondary.GetString(1383), host,
                    EncodedResourceLoaderSecondary.GetString(1705)
                });
            }
            else

                if (StringEquality.AreEqual(ClientNameNormalizer.Normalize(Converter.ToText(providerName)), EncodedResourceLoaderSecondary.GetString(604951)))
            {
                // Orders the values differently from the other two layouts: password, host, user,
                // database, then service name, followed by a closing fragment.
                connectionString = StringConcatenator.Concat(new string[]
                {
                    EncodedResourceLoaderSecondary.GetString(617994), password,
                    EncodedResourceLoaderSecondary.GetString(618015), host,
                    EncodedResourceLoaderSecondary.GetString(1288779), user,
                    EncodedResourceLoaderSecondary.GetString(618176), database,
                    EncodedResourceLoaderSecondary.GetString(618195), servicename,
                    EncodedResourceLoaderSecondary.GetString(115919)
                });
            }
        }
        #endregion

        #region Global Declaration
        /// <summary>
        /// Readable from outside but settable only within this class. It wraps the status field,
        /// which starts as null.
        /// </summary>
        public object Status
        {
            get { return status; }
            private set { status = value; }
        }

        private object status = null;
        #endregion

        #region Connection_String_Determination

        /// <summary>
        /// Returns the provider name and also stores it in the providerName field. Every out value
        /// gets a default first, so callers receive empty strings and the default port when the
        /// file or any node is missing.
        /// </summary>
        private string LoadStagingConfig(out string user, out string servicename, out string password, out string host, out string database, out int port)
        {
            // Reset first so that an earlier value cannot survive when the file is missing or the
            // provider node matches nothing.
            providerName = "";
            user = "";
            servicename = "";
            password = "";
            host = "";
            database = "";
            // Default port. Only the first provider branch below can replace it; the other two
            // keep this value.
            port = EncodedResourceLoader.GetInt32(124112);
            // The path is the application base path joined directly to a fixed resource string,
            // with no separator added here.
            string configPath = StringConcatenator.Concat(AppDataPaths.GetBasePath(), EncodedResourceLoaderSecondary.GetString(1231861));
            XmlNode node;

            // Without the file, every out value keeps its default and an empty provider name is
            // returned.
            if (FileChecker.Exists(configPath))
            {
                XmlDataDocument document = XmlFactory.CreateDataDocument();
                XmlLoader.Load(document, configPath);
                // The provider node decides which of three node sets is read. If it is absent,
                // nothing else in the document is consulted.
                XmlNode providerNode = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604175));
                if (providerNode != null)
                {
                    // The node text is cleaned before each comparison, and the comparisons run in
                    // order, so only the first matching branch fills the values.
                    if (StringEquality.AreEqual(NodeText.Clean(NodeAccessor.GetValue(providerNode)), EncodedResourceLoaderSecondary.GetString(556072)))
                    {
                        // The recorded name is a different resource string from the one the XML
                        // text matched. The constructor compares against this recorded name, which
                        // leads to the second layout, the one without a database value.
                        providerName = EncodedResourceLoaderSecondary.GetString(604226);
                        // Each provider has its own node path for every field. A missing node
                        // leaves that value empty rather than failing.
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604237));
                        if (node != null)
                        {
                            user = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604300));
                        if (node != null)
                        {
                            servicename = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604371));
                        if (node != null)
                        {
                            password = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604434));
                        if (node != null)
                        {
                            host = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604497));
                        if (node != null)
                        {
                            // Unlike the other fields, the port text is passed to the parser
                            // without NodeText.Clean. Surrounding whitespace reaches
                            // IntParser.Parse unchanged.
                            port = IntParser.Parse(NodeAccessor.GetValue(node));
                        }
                        // Read after the port, but the lookup order does not matter because each
                        // lookup writes a separate out value.
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604558));
                        if (node != null)
                        {
                            database = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        
                    }
                    else
                    if (StringEquality.AreEqual(NodeText.Clean(NodeAccessor.GetValue(providerNode)), EncodedResourceLoaderSecondary.GetString(556150)))
                    {
                        // This recorded name selects the first constructor layout, which includes
                        // the database value read below. This branch reads no port node.
                        providerName = EncodedResourceLoaderSecondary.GetString(855);

                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604613));
                        if (node != null)
                        {
                            user = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604680));
                        if (node != null)
                        {
                            servicename = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604755));
                        if (node != null)
                        {
                            password = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604822));
                        if (node != null)
                        {
                            host = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604889));
                        if (node != null)
                        {
                            database = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                    }
                    else
                    if (StringEquality.AreEqual(NodeText.Clean(NodeAccessor.GetValue(providerNode)), EncodedResourceLoaderSecondary.GetString(604948)))
                    {
                        // Selects the third constructor layout. As in the branch above, no port
                        // node is read here, so the default port remains.
                        providerName = EncodedResourceLoaderSecondary.GetString(604951);

                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(604964));
                        if (node != null)
                        {
                            user = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(605033));
                        if (node != null)
                        {
                            servicename = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(605110));
                        if (node != null)
                        {
                            password = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(605179));
                        if (node != null)
                        {
                            host = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                        node = XmlNavigator.SelectSingleNode(document, EncodedResourceLoaderSecondary.GetString(605248));
                        if (node != null)
                        {
                            database = NodeText.Clean(NodeAccessor.GetValue(node));
                        }
                    }
                }
            }
            // Returns the same value just stored in the field, which is empty when no branch
            // matched.
            return providerName;
        }
        #endregion
    }
}
