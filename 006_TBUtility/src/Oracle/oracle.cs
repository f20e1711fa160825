/*
 * Reads settings from an XML config file to build an Oracle connection string and to fetch query
 * text, then runs a query with period and GSTIN values filled in and returns the rows in a
 * DataSet. GetconfigValue and GetQuery both load the shared XmlDocument when it is null and clear
 * it in their finally blocks, so every call reads the file again. Failures are shown to the user
 * in dialogs, not thrown, so callers get an empty string or an empty DataSet.
 */
using System;
using System.Data;
using System.Windows.Forms;
using GSTUtility;
using System.Xml;

namespace TBUtility.Oracle
{
    public class oracle
    {
        /// <summary>
        /// Holds a loaded document only for the length of one GetconfigValue or GetQuery call,
        /// because both reset it to null in finally.
        /// </summary>
        static XmlDocument doc = null;
        private static string GetconfigValue(string tag, string Key)
        {
            string value = string.Empty;
            
                try
                {
                    if (doc ==null)
                    {
                        doc = clslog4net.ExeConfigInfo();
                        // If the config file is missing, the method returns empty, and the finally
                        // block still clears doc.
                        if ((functions1.checkingfile(functions.findconfigfilepath(functions.getapppath()))))
                        {
                            functions.retrieveconfigfileinfo(doc, functions.findconfigfilepath(functions.getapppath()));
                        }
                        else
                        {
                            return string.Empty;
                        }
                    }
                    // If the tag has no matching "add" node, a warning is shown and value stays
                    // empty.
                    if (functions.FindNodesByValue(doc, "add", "name='" + tag + "']") == null)
                    {
                        DialogResult g = MessageBox.Show("No Value Found  , Please Check TBUTILITY.DLL.CONFIG for correct For ConnectionType : " + tag, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                    else
                    {
                        // For tag "Oracle" and key "ORACLE-PORT", the lookup path is
                        // name='Oracle']/setting[@name='ORACLE-PORT']/@value.
                        value = functions.getvalueforelement(functions.FindNodesByValue(doc, "add", "name='" + tag + "']/" + "setting[@name='" + Key + "']/" + "@value"));
                    }
                }
                catch (Exception ee)
                {
                    // The exception is reported and swallowed, so the method returns whatever
                    // value held before the failure, usually empty.
                    DialogResult o = clslog4net.trapmsg(errorControl.findexception(ee));
                }
                finally
                {
                    doc = null;
                }
          
            return value;
        }

        public static string getconnection()
        {
            if (functions1.checkingfile(functions.findconfigfilepath(functions.getapppath())))
            {
                // The literal parts sit at even indexes and the config values at odd ones. Each
                // GetconfigValue call reloads the file, so building one string reads it five
                // times. A missing setting leaves its slot empty, which gives text such as "(Port
                // = )".
                string[] String1 = new string[11];

                String1[0] = "User Id=";
                String1[1] = GetconfigValue("Oracle", "ORACLE-USERID");
                String1[2] = ";Password=";
                String1[3] = GetconfigValue("Oracle", "ORACLE-PASSWORD");
                String1[4] = ";Data Source=(DESCRIPTION= (ADDRESS = (PROTOCOL = TCP) (HOST = ";
                String1[5] = GetconfigValue("Oracle", "ORACLE-DATASOURCE");
                String1[6] = ")  (Port = ";
                String1[7] = GetconfigValue("Oracle", "ORACLE-PORT");
                String1[8] = ")) (CONNECT_DATA = (SERVICE_NAME = ";
                String1[9] = GetconfigValue("Oracle", "ORACLE-PROTOCOLSERVICENAME");
                String1[10] = ")));";

                return String.Concat(String1);
            }
            // When the config file is absent, callers get an empty connection string rather than
            // an error.
            return "";
        }


        public static string GetQuery(string typ)
        {
            string value = string.Empty;

            try
            {
                if (doc == null)
                {
                    doc = clslog4net.ExeConfigInfo();
                    if ((functions1.checkingfile(functions.findconfigfilepath(functions.getapppath()))))
                    {
                        functions.retrieveconfigfileinfo(doc, functions.findconfigfilepath(functions.getapppath()));
                    }
                    else
                    {
                        return string.Empty;
                    }
                }
                // nsappender_value turns the type number into the predicate that picks that
                // query's "setting" node.
                if (functions.FindNodesByValue(doc, "setting", functions.nsappender_value(typ)) == null)
                {
                    DialogResult g = MessageBox.Show("Query Setting Not Found  , Please Check TBUTILITY.DLL.CONFIG for TYPE NO : " + typ, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                else
                {
                    value = functions.getvalueforQuery(functions.FindNodesByValue(doc, "setting", functions.nsappender_value(typ)));
                }
            }
            catch (Exception ee)
            {
                DialogResult o = clslog4net.trapmsg(errorControl.findexception(ee));
            }
            finally
            {
                doc = null;
            }
            return value;
        }

        /// <summary>
        /// Restores the commas and periods that the stored query text writes as tokens, and turns
        /// every "!" into "|".
        /// </summary>
        private static string ConvertCommatoAndPeriodString(string input)
        {
            input = input.Replace("#COMMA#", ",");
            input = input.Replace("#PERIOD#", ".");
            input = input.Replace("!", "|");
            return input;
        }

        private static string QuoteSafe(string input)
        {
            // Doubles single quotes so that substituted values stay inside SQL string literals.
            return input == null ? null : input.Replace("'", "''");
        }

        public static DataSet GetData(string company, string PeriodFrom, string PeriodTo,string gstin, string typ)
        {
            DataSet objDataSet = new DataSet();
            try
            {
                // The query text for typ is decoded, its #PERIODFROM#, #PERIODTO# and #GSTIN#
                // placeholders are replaced with the quoted arguments, and the result is run on
                // the connection from retgstorbisstring before the rows are filled into objDataSet
                // under typ.
                int rterrow = functions.fillDatainDataSet(functions.ExecuteOleDbReader(ConvertCommatoAndPeriodString(functions1.retnormalquery(typ)).Replace("#PERIODFROM#", QuoteSafe(PeriodFrom)).Replace("#PERIODTO#", QuoteSafe(PeriodTo)).Replace("#GSTIN#", QuoteSafe(gstin)), functions1.retgstorbisstring()), objDataSet, typ);
            }
            catch (Exception ee)
            {
                // On any failure, the DataSet built so far is still returned, possibly with no
                // tables.
                DialogResult o = clslog4net.trapmsg(errorControl.findexception(ee));
            }

            return objDataSet;
        }

    }
}
