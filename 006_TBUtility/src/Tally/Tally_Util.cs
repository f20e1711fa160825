/*
 * Converts sale and purchase nature-of-transaction codes to and from display names and to and from
 * the tax classification names built from them. It also holds file helpers that read host and port
 * settings from XML, patch a TDL template, write files and append to a log. The LedgerType_*,
 * NoT_* and NatureOfTransaction_* methods build code-to-name and name-to-code tables. The
 * Get*TaxClassicficationName methods go from a nature-of-transaction name to a classification
 * name, and the Get*NatureofTransaction methods match a classification name back to a table entry.
 * ReadTallyConfig stores what it reads in the static TallSerever properties, which stay set until
 * the next call. WriteTDL reports its failures through WriteErrorLog.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace TBUtility.Tally
{
    public partial class Tally_Util
    {
        #region NatureOfTransaction_Sale
        /// <summary>
        /// Returns the ledger type text for a sale nature-of-transaction key. It looks the key up
        /// in the table from GSTBLL.Library.Sale.get_LedgerType() and passes the stored value to
        /// GSTUtility.Library.GST.GetLedgerType. A null key or a key that is not in the table
        /// yields the empty string.
        /// </summary>
        public static string LedgerType_Sale(object _Key)
        {
            String ReturnVal = "";

            // Hashtable.ContainsKey throws ArgumentNullException for a null key, so the null test
            // must come before the lookup and not after it.
            if (_Key != null)
            {
                // The table is fetched on every call, inside the null guard, so a null key never
                // triggers the fetch.
                Hashtable _ht_LedgerType = GSTBLL.Library.Sale.get_LedgerType();
                // The key must match by Equals, so a boxed int does not find an entry that was
                // stored under an enum key of the same numeric value.
                if (_ht_LedgerType.ContainsKey(_Key) == true)
                {
                    ReturnVal = GSTUtility.Library.GST.GetLedgerType(_ht_LedgerType[_Key]);
                }
            }
            return ReturnVal;
        }

        /// <summary>
        /// Hashtable:
        /// Key: Tally ID
        /// Value: LedgerType NAme
        /// </summary>
        /// <returns></returns>
        public static Hashtable LedgerType_Sale()
        {
            // Keys are boxed Tally_SaleNatureOfTransaction values and values are Globals strings.
            // Callers must look up with the enum, because a plain int of the same number is a
            // different Hashtable key. Hashtable.Add throws ArgumentException on a duplicate key,
            // so every enum member added here must be distinct.
            Hashtable ReturnVal = GSTUtility.Library.Hashtable.InitHash;
            // Several codes share one value here (Name, Sale_to_URD_Consumer or Place_Of_Supply).
            // The table can map code to text but cannot be inverted back to a single code.
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2B, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2B_SEZ_SHIPPED, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2B_SEZ_UNSHIPPED, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2CS, GSTUtility.Library.Globals.Place_Of_Supply);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2CSA, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_SEZ_SHIPPED, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_SEZ_UNSHIPPED, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_SHIPPED, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_UNSHIPPED, GSTUtility.Library.Globals.Place_Of_Supply);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CON, GSTUtility.Library.Globals.Amount);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CONSIGNEE_INFORMATION, GSTUtility.Library.Globals.Consignee_Details);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CONSIGNOR_INFORMATION, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CUSTOMER_INFORMATION, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.DOC, GSTUtility.Library.Globals.Sale_to_URD_Consumer);

            return ReturnVal;
        }
        /// <summary>
        /// Maps each sale nature-of-transaction code to its display name. NatureOfTransaction_Sale
        /// holds the reverse mapping for all entries except the first one.
        /// </summary>
        public static Hashtable NoT_Sale()
        {
            Hashtable ReturnVal = GSTUtility.Library.Hashtable.InitHash;
            // This key is the int 0, not an enum member, so it does not collide with the enum keys
            // even if one of them has the numeric value 0. It maps to Document_Summary, while
            // NatureOfTransaction_Sale maps the empty string to 0, so the two tables do not mirror
            // each other at this entry.
            ReturnVal.Add(0, GSTUtility.Library.Globals.Document_Summary);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2B, GSTUtility.Library.Globals.b2b_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2B_SEZ_SHIPPED, GSTUtility.Library.Globals.b2b_sez_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2B_SEZ_UNSHIPPED, GSTUtility.Library.Globals.b2b_sez_unshipped_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C, GSTUtility.Library.Globals.b2c_Sale);
            // B2CS is shown as Place_Of_Supply, and NatureOfTransaction_Sale uses the same string
            // as the key that leads back to B2CS.
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2CS, GSTUtility.Library.Globals.Place_Of_Supply);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2CSA, GSTUtility.Library.Globals.b2csa_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_SEZ_SHIPPED, GSTUtility.Library.Globals.b2c_sez_shipped_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_SEZ_UNSHIPPED, GSTUtility.Library.Globals.b2c_sez_unshipped_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_SHIPPED, GSTUtility.Library.Globals.b2c_shipped_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.B2C_UNSHIPPED, GSTUtility.Library.Globals.b2c_unshipped_Sale);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CON, GSTUtility.Library.Globals.Amount);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CONSIGNEE_INFORMATION, GSTUtility.Library.Globals.Consignee_Details);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CONSIGNOR_INFORMATION, GSTUtility.Library.Globals.Consignor_Details);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.CUSTOMER_INFORMATION, GSTUtility.Library.Globals.Customer__Details);
            ReturnVal.Add(Tally_SaleNatureOfTransaction.DOC, GSTUtility.Library.Globals.Document_Details);
            return ReturnVal;
        }
        /// <summary>
        /// Maps display names back to sale codes; this is the reverse of NoT_Sale. Keys are Globals
        /// strings, so every name added here must differ from all the others and from the empty
        /// string, or Hashtable.Add throws ArgumentException when the table is built.
        /// </summary>
        public static Hashtable NatureOfTransaction_Sale()
        {
            Hashtable ReturnVal = GSTUtility.Library.Hashtable.InitHash;
            // The empty name maps to the int 0 and not to an enum member. Callers converting the
            // value with Convert.ToInt32 therefore get 0, which matches none of the enum checks in
            // GetSaleTaxClassicficationName.
            ReturnVal.Add("", 0);
            ReturnVal.Add(GSTUtility.Library.Globals.b2b_Sale, Tally_SaleNatureOfTransaction.B2B);
            ReturnVal.Add(GSTUtility.Library.Globals.b2b_sez_Sale, Tally_SaleNatureOfTransaction.B2B_SEZ_SHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.b2b_sez_unshipped_Sale, Tally_SaleNatureOfTransaction.B2B_SEZ_UNSHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.b2c_Sale, Tally_SaleNatureOfTransaction.B2C);
            ReturnVal.Add(GSTUtility.Library.Globals.Place_Of_Supply, Tally_SaleNatureOfTransaction.B2CS);
            ReturnVal.Add(GSTUtility.Library.Globals.b2csa_Sale, Tally_SaleNatureOfTransaction.B2CSA);
            ReturnVal.Add(GSTUtility.Library.Globals.b2c_sez_shipped_Sale, Tally_SaleNatureOfTransaction.B2C_SEZ_SHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.b2c_sez_unshipped_Sale, Tally_SaleNatureOfTransaction.B2C_SEZ_UNSHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.b2c_shipped_Sale, Tally_SaleNatureOfTransaction.B2C_SHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.b2c_unshipped_Sale, Tally_SaleNatureOfTransaction.B2C_UNSHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.Amount, Tally_SaleNatureOfTransaction.CON);
            ReturnVal.Add(GSTUtility.Library.Globals.Consignee_Details, Tally_SaleNatureOfTransaction.CONSIGNEE_INFORMATION);
            ReturnVal.Add(GSTUtility.Library.Globals.Consignor_Details, Tally_SaleNatureOfTransaction.CONSIGNOR_INFORMATION);
            ReturnVal.Add(GSTUtility.Library.Globals.Customer__Details, Tally_SaleNatureOfTransaction.CUSTOMER_INFORMATION);
            ReturnVal.Add(GSTUtility.Library.Globals.Document_Details, Tally_SaleNatureOfTransaction.DOC);
            return ReturnVal;
        }
        /// <summary>
        /// Builds the tax classification name for a sale whose nature of transaction is given by
        /// name. The name is resolved to a code through Ht_NatureOfTransaction, or through a
        /// freshly fetched sale table when none is passed. Then one of the Globals templates is
        /// chosen by code, and TaxRate is inserted only for the codes whose template is formatted.
        /// An unknown name or code yields the empty string.
        /// </summary>
        public static string GetSaleTaxClassicficationName(string NatureOfTransaction, decimal TaxRate, Hashtable Ht_NatureOfTransaction = null)
        {
            string ReturnVal = "";
            Hashtable HT = Ht_NatureOfTransaction;
            // Passing a prebuilt table lets a caller that converts many rows skip a fetch per
            // call. Leaving it null uses GSTBLL.Library.Sale.get_NatureOfTransaction() each time.
            if (HT == null)
            {
                HT = GSTBLL.Library.Sale.get_NatureOfTransaction();
            }
            // NatureOfTransaction must not be null, since ContainsKey throws ArgumentNullException
            // on a null key. A name that is not in the table skips all branches and returns the
            // empty string.
            if (HT.ContainsKey(NatureOfTransaction))
            {
                // Table values may be boxed enums or ints, as in NatureOfTransaction_Sale.
                // Convert.ToInt32 handles both, which is why every branch compares against an
                // (int) cast of the enum.
                int value = Convert.ToInt32(HT[NatureOfTransaction]);


                if (value == (int)Tally_SaleNatureOfTransaction.B2B)
                {
                    // TaxRate fills placeholder {0} and TaxRateSuffix fills {1}, if the template
                    // contains them. With TaxRate 18m the rate renders as 18, and with 18.00m as
                    // 18.00, because decimal keeps its scale. Formatting follows the current
                    // culture, so 12.5m becomes 12,5 under a culture that uses a comma.
                    ReturnVal = String.Format(GSTUtility.Library.Globals.ST_B2B_Sale, TaxRate, GSTUtility.Library.Globals.TaxRateSuffix);
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2B_SEZ_SHIPPED)
                {
                    // This code uses a fixed name, and TaxRate is ignored.
                    ReturnVal = GSTUtility.Library.Globals.ST_B2B_Sale_SITE_EXPORT;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2B_SEZ_UNSHIPPED)
                {
                    // This is one of only three sale branches that insert TaxRate; the others are
                    // B2B and CUSTOMER_INFORMATION.
                    ReturnVal = String.Format(GSTUtility.Library.Globals.ST_B2B_Sale_SDFN, TaxRate, GSTUtility.Library.Globals.TaxRateSuffix);
                }


                else if (value == (int)Tally_SaleNatureOfTransaction.B2C)
                {
                    ReturnVal = GSTUtility.Library.Globals.ST_B2C_Sale_DLC;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2CS)
                {
                    ReturnVal = GSTUtility.Library.Globals.ST_B2CS_Sale_MRI;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2CSA)
                {
                    ReturnVal = GSTUtility.Library.Globals.ST_B2CSA_Sale_LNC;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2C_SEZ_SHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.B2C_Sale_SEZ_SHIPPED;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2C_SEZ_UNSHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.B2C_Sale_SEZ_UNSHIPPED;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2C_SHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.B2C_Sale_SHIPPED;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.B2C_UNSHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.B2C_Sale_UNSHIPPED;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.CON)
                {
                    // CON returns the Amount text itself. GetSaleNatureofTransaction matches that
                    // same text to map back to CON.
                    ReturnVal = GSTUtility.Library.Globals.Amount;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.CONSIGNEE_INFORMATION)
                {
                    ReturnVal = GSTUtility.Library.Globals.ST_CONSIGNEE_INFORMATION;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.CONSIGNOR_INFORMATION)
                {
                    ReturnVal = GSTUtility.Library.Globals.ST_CONSIGNOR_INFORMATION;
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.CUSTOMER_INFORMATION)
                {
                    // This is the last of the three rate-formatted sale templates. The same
                    // {0}/{1} substitution as the B2B branch applies.
                    ReturnVal = String.Format(GSTUtility.Library.Globals.ST_CUSTOMER_INFORMATION, TaxRate, GSTUtility.Library.Globals.TaxRateSuffix);
                }
                else if (value == (int)Tally_SaleNatureOfTransaction.DOC)
                {
                    ReturnVal = GSTUtility.Library.Globals.ST_DOC;
                }
                else
                {
                    // This branch is reached by codes that are in the table but have no branch
                    // here, such as the 0 stored for the empty name.
                    ReturnVal = "";
                }
            }
            return ReturnVal;
        }

        /// <summary>
        /// Matches a classification name back to a sale nature-of-transaction entry. The input and
        /// each known template are normalised with TrimAll and RemoveInvalidCharacters and then
        /// compared with BothAreSame in a fixed order. The first match returns the entry for that
        /// code from GSTUtility.Library.Sale.get_NatureOfTransaction() as a string. An empty or
        /// unmatched name returns the empty string.
        /// </summary>
        public static string GetSaleNatureofTransaction(string TaxClassicficationName)
        {
            // The input is normalised once here, and the same two steps are applied to every
            // template below, so both sides of each comparison are treated alike.
            TaxClassicficationName = GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(TaxClassicficationName));
            string ReturnVal = "";
            Hashtable HT = GSTUtility.Library.Sale.get_NatureOfTransaction();

            // When normalisation leaves nothing, the method returns early so that no template is
            // compared with an empty input.
            if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), ""))
            {
                return ReturnVal;
            }
            // The comparisons use the raw Globals templates, not the TaxRate-formatted strings
            // that GetSaleTaxClassicficationName returns for B2B, B2B_SEZ_UNSHIPPED and
            // CUSTOMER_INFORMATION. The first branch that matches wins, so reordering the branches
            // changes the result whenever two normalised templates are equal.
            if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_B2B_Sale_SITE_EXPORT))))
            {
                // The table is indexed with the enum member. If that key is missing, the Hashtable
                // indexer returns null and ToString throws NullReferenceException, so the table
                // must hold every code that is checked here.
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2B_SEZ_SHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_B2B_Sale_SDFN))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2B_SEZ_UNSHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_B2C_Sale_DLC))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2C].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_B2CS_Sale_MRI))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2CS].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_B2CSA_Sale_LNC))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2CSA].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.B2C_Sale_SEZ_SHIPPED))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2C_SEZ_SHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.B2C_Sale_SEZ_UNSHIPPED))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2C_SEZ_UNSHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.B2C_Sale_SHIPPED))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2C_SHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.B2C_Sale_UNSHIPPED))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2C_UNSHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.Amount))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.CON].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_CONSIGNEE_INFORMATION))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.CONSIGNEE_INFORMATION].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_CONSIGNOR_INFORMATION))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.CONSIGNOR_INFORMATION].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_DOC))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.DOC].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_B2B_Sale))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.B2B].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_CUSTOMER_INFORMATION))))
            {
                ReturnVal = GSTUtility.Library.Sale.get_NatureOfTransaction()[Tally_SaleNatureOfTransaction.CUSTOMER_INFORMATION].ToString();
            }
            // An input that matches none of the templates returns the empty string.
            return ReturnVal;
        }

        #endregion

        #region NatureOfTransaction_Purchase
        /// <summary>
        /// This is the purchase counterpart of LedgerType_Sale and uses the table from
        /// GSTBLL.Library.Purchase.get_LedgerType(). Here the table is fetched before the null
        /// test, so the fetch happens even when the key is null. The result is the same: the empty
        /// string for a null or missing key.
        /// </summary>
        public static string LedgerType_Purchase(object _Key)
        {
            String ReturnVal = "";

            Hashtable _ht_LedgerType = GSTBLL.Library.Purchase.get_LedgerType();
            if (_Key != null)
            {
                if (_ht_LedgerType.ContainsKey(_Key) == true)
                {
                    ReturnVal = GSTUtility.Library.GST.GetLedgerType(_ht_LedgerType[_Key]);
                }
            }
            return ReturnVal;
        }


        #region "Filing"
        /// <summary>
        /// Keys are boxed Tally_PurchaseNatureOfTransaction values, so lookups must use that enum
        /// and each member may be added only once. Many codes share the same text (Name,
        /// Sale_to_URD_Consumer), so this table only goes from code to text.
        /// </summary>
        public static Hashtable LedgerType_Purchase()
        {
            Hashtable ReturnVal = GSTUtility.Library.Hashtable.InitHash;
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2B, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2B_SEZ_SHIPPED, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.CUSTOMER_INFORMATION, GSTUtility.Library.Globals.Supplier_Details);
            // B2C is shown as GSTIN_UIN, the same string GetPurchaseTaxClassicficationName returns
            // for B2C and NatureOfTransaction_Purchase maps back to B2C.
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C, GSTUtility.Library.Globals.GSTIN_UIN);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_SEZ_SHIPPED, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_SEZ_UNSHIPPED, GSTUtility.Library.Globals.Place_Of_Supply);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_SHIPPED, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_UNSHIPPED, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.DOC, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXEMP, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPORT_INFORMATION, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWOP, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWP, GSTUtility.Library.Globals.Name);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_SHIPPED, GSTUtility.Library.Globals.Place_Of_Supply);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_UNSHIPPED, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.HSN, GSTUtility.Library.Globals.Sale_to_URD_Consumer);
            return ReturnVal;
        }
        /// <summary>
        /// Maps each purchase code to its display name; NatureOfTransaction_Purchase holds the
        /// reverse.
        /// </summary>
        public static Hashtable NoT_Purchase()
        {
            Hashtable ReturnVal = GSTUtility.Library.Hashtable.InitHash;
            // The int 0 maps to the empty string here, and NatureOfTransaction_Purchase maps the
            // empty string back to 0, so this entry round-trips. The matching entry in NoT_Sale
            // does not.
            ReturnVal.Add(0, "");
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2B, GSTUtility.Library.Globals.B2B_Purchase);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2B_SEZ_SHIPPED, GSTUtility.Library.Globals.B2B_Purchase_SEZ_SHIPPED);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.CUSTOMER_INFORMATION, GSTUtility.Library.Globals.Supplier_Details);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C, GSTUtility.Library.Globals.GSTIN_UIN);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_SEZ_SHIPPED, GSTUtility.Library.Globals.B2C_Purchase_SEZ_SHIPPED);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_SEZ_UNSHIPPED, GSTUtility.Library.Globals.B2C_Purchase_SEZ_UNSHIPPED);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_SHIPPED, GSTUtility.Library.Globals.B2C_Purchase_SHIPPED);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.B2C_UNSHIPPED, GSTUtility.Library.Globals.B2C_Purchase_UNSHIPPED);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.DOC, GSTUtility.Library.Globals.DOC);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXEMP, GSTUtility.Library.Globals.EXEMP);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPORT_INFORMATION, GSTUtility.Library.Globals.EXPORT_INFORMATION);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWOP, GSTUtility.Library.Globals.EXPWOP);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWP, GSTUtility.Library.Globals.EXPWP);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_SHIPPED, GSTUtility.Library.Globals.EXPWP_SEZ_SHIPPED);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_UNSHIPPED, GSTUtility.Library.Globals.EXPWP_SEZ_UNSHIPPED);
            ReturnVal.Add(Tally_PurchaseNatureOfTransaction.HSN, GSTUtility.Library.Globals.HSN);
            return ReturnVal;
        }
        /// <summary>
        /// Maps purchase display names back to codes. Every Globals string used as a key must be
        /// distinct and must differ from the empty string, or Hashtable.Add throws
        /// ArgumentException while the table is built.
        /// </summary>
        public static Hashtable NatureOfTransaction_Purchase()
        {
            Hashtable ReturnVal = GSTUtility.Library.Hashtable.InitHash;
            ReturnVal.Add("", 0);
            ReturnVal.Add(GSTUtility.Library.Globals.B2B_Purchase, Tally_PurchaseNatureOfTransaction.B2B);
            ReturnVal.Add(GSTUtility.Library.Globals.B2B_Purchase_SEZ_SHIPPED, Tally_PurchaseNatureOfTransaction.B2B_SEZ_SHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.Supplier_Details, Tally_PurchaseNatureOfTransaction.CUSTOMER_INFORMATION);
            ReturnVal.Add(GSTUtility.Library.Globals.GSTIN_UIN, Tally_PurchaseNatureOfTransaction.B2C);
            ReturnVal.Add(GSTUtility.Library.Globals.B2C_Purchase_SEZ_SHIPPED, Tally_PurchaseNatureOfTransaction.B2C_SEZ_SHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.B2C_Purchase_SEZ_UNSHIPPED, Tally_PurchaseNatureOfTransaction.B2C_SEZ_UNSHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.B2C_Purchase_SHIPPED, Tally_PurchaseNatureOfTransaction.B2C_SHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.B2C_Purchase_UNSHIPPED, Tally_PurchaseNatureOfTransaction.B2C_UNSHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.DOC, Tally_PurchaseNatureOfTransaction.DOC);
            ReturnVal.Add(GSTUtility.Library.Globals.EXEMP, Tally_PurchaseNatureOfTransaction.EXEMP);
            ReturnVal.Add(GSTUtility.Library.Globals.EXPORT_INFORMATION, Tally_PurchaseNatureOfTransaction.EXPORT_INFORMATION);
            ReturnVal.Add(GSTUtility.Library.Globals.EXPWOP, Tally_PurchaseNatureOfTransaction.EXPWOP);
            ReturnVal.Add(GSTUtility.Library.Globals.EXPWP, Tally_PurchaseNatureOfTransaction.EXPWP);
            ReturnVal.Add(GSTUtility.Library.Globals.EXPWP_SEZ_SHIPPED, Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_SHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.EXPWP_SEZ_UNSHIPPED, Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_UNSHIPPED);
            ReturnVal.Add(GSTUtility.Library.Globals.HSN, Tally_PurchaseNatureOfTransaction.HSN);
            return ReturnVal;
        }

        #endregion
        /// <summary>
        /// Builds the purchase tax classification name from a nature-of-transaction name, the same
        /// way GetSaleTaxClassicficationName does. The table defaults to
        /// GSTBLL.Library.Purchase.get_NatureOfTransaction(). TaxRate is inserted only for B2B,
        /// B2B_SEZ_SHIPPED and B2C_SHIPPED, and an unknown name or code yields the empty string.
        /// </summary>
        public static string GetPurchaseTaxClassicficationName(string NatureOfTransaction, decimal TaxRate, Hashtable Ht_NatureOfTransaction = null)
        {
            string ReturnVal = "";
            Hashtable HT = Ht_NatureOfTransaction;
            if (HT == null)
            {
                HT = GSTBLL.Library.Purchase.get_NatureOfTransaction();
            }
            // A null NatureOfTransaction makes ContainsKey throw ArgumentNullException. An unknown
            // name returns the initial empty string.
            if (HT.ContainsKey(NatureOfTransaction))
            {
                // Convert.ToInt32 accepts the boxed enum values as well as the int 0 stored for
                // the empty name.
                int value = Convert.ToInt32(HT[NatureOfTransaction]);


                if (value == (int)Tally_PurchaseNatureOfTransaction.B2B)
                {
                    // As in the sale B2B case, TaxRate fills {0} and TaxRateSuffix fills {1},
                    // formatted with the current culture.
                    ReturnVal = String.Format(GSTUtility.Library.Globals.PT_B2B_Purchase, TaxRate, GSTUtility.Library.Globals.TaxRateSuffix);
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.B2B_SEZ_SHIPPED)
                {
                    // This purchase template also takes the rate, unlike the sale B2B_SEZ_SHIPPED
                    // branch, which returns a fixed name.
                    ReturnVal = String.Format(GSTUtility.Library.Globals.PT_B2B_Purchase_SITE_IMPORT, TaxRate, GSTUtility.Library.Globals.TaxRateSuffix);
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.CUSTOMER_INFORMATION)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_CUSTOMER_INFORMATION;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.B2C)
                {
                    // This returns GSTIN_UIN as it is, and GetPurchaseNatureofTransaction matches
                    // the same string back to B2C.
                    ReturnVal = GSTUtility.Library.Globals.GSTIN_UIN;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.B2C_SEZ_SHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_B2C_Purchase_SEZ_SHIPPED;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.B2C_SEZ_UNSHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_B2C_Purchase_SEZ_UNSHIPPED;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.B2C_SHIPPED)
                {
                    // This is the third and last rate-formatted purchase template.
                    ReturnVal = String.Format(GSTUtility.Library.Globals.PT_B2C_Purchase_SHIPPED, TaxRate, GSTUtility.Library.Globals.TaxRateSuffix);
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.B2C_UNSHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_B2C_Purchase_UNSHIPPED;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.DOC)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_DOC;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.EXEMP)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_EXEMP;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.EXPORT_INFORMATION)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_EXPORT_INFORMATION;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.EXPWOP)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_EXP;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.EXPWP)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_EXPWP;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_SHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_EXPWP_SEZ_SHIPPED;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_UNSHIPPED)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_EXPWP_SEZ_UNSHIPPED;
                }
                else if (value == (int)Tally_PurchaseNatureOfTransaction.HSN)
                {
                    ReturnVal = GSTUtility.Library.Globals.PT_HSN;
                }
            }
            // This method has no else branch. A code in the table that matches no branch, such as
            // 0 for the empty name, keeps the initial empty string.
            return ReturnVal;
        }

        /// <summary>
        /// Matches a purchase classification name back to a table entry. The input and each
        /// template are normalised with TrimAll and RemoveInvalidCharacters and compared in a fixed
        /// order. The first match returns the entry for that code from
        /// GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction() as a string. An empty
        /// or unmatched input yields the empty string.
        /// </summary>
        public static string GetPurchaseNatureofTransaction(string TaxClassicficationName)
        {
            // Normalising the input here, and each template the same way below, makes the
            // comparisons insensitive to whatever those two helpers strip.
            TaxClassicficationName = GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(TaxClassicficationName));
            string ReturnVal = "";
            Hashtable HT = GSTBLL.Library.Sale.get_NatureOfTransaction();

            // An input that normalises to nothing returns at once.
            if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), ""))
            {
                return ReturnVal;
            }
            // Order matters: the first matching template decides the code. The rate-formatted
            // purchase templates are compared in raw form and are tried near the end.
            if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_CUSTOMER_INFORMATION))))
            {
                // If the looked-up table lacks the enum key, the indexer returns null and ToString
                // throws NullReferenceException. Every code tested below must therefore be present
                // in that table.
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.CUSTOMER_INFORMATION].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.GSTIN_UIN))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.B2C].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_B2C_Purchase_SEZ_SHIPPED))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.B2C_SEZ_SHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_B2C_Purchase_SEZ_UNSHIPPED))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.B2C_SEZ_UNSHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ST_B2CSA_Sale_LNC))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.B2C_UNSHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_DOC))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.DOC].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_EXEMP))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.EXEMP].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_EXPORT_INFORMATION))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.EXPORT_INFORMATION].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_EXPWOP))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.EXPWOP].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_EXPWP))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.EXPWP].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_EXPWP_SEZ_SHIPPED))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_SHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_EXPWP_SEZ_UNSHIPPED))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.EXPWP_SEZ_UNSHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_HSN))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.HSN].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_B2B_Purchase_SITE_IMPORT))))
            {
                // PT_B2B_Purchase_SITE_IMPORT is tried before PT_B2B_Purchase, so when both
                // normalise alike the B2B_SEZ_SHIPPED entry wins.
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.B2B_SEZ_SHIPPED].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_B2B_Purchase))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.B2B].ToString();
            }
            else if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.RemoveInvalidCharacters(TaxClassicficationName), GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.PT_B2C_Purchase_SHIPPED))))
            {
                ReturnVal = GSTUtility.Library.NatureOfTransaction.get_NatureOfTransaction()[Tally_PurchaseNatureOfTransaction.B2C_SHIPPED].ToString();
            }
            // An input that matches no template returns the empty string.
            return ReturnVal;
        }
        #endregion

        #region Common

        /// <summary>
        /// Writes Contents to FileName inside the folder Path. The folder is created when missing
        /// and any existing file is deleted first, so the file always ends up with exactly
        /// Contents. The method returns true or throws; it never returns false.
        /// </summary>
        public static bool WriteFile(string Path, string FileName, string Contents)
        {
            try
            {
                // Directory.CreateDirectory creates every missing parent folder as well. The
                // returned DirectoryInfo is not needed afterwards.
                if (!Directory.Exists(Path))
                {
                    DirectoryInfo di = Directory.CreateDirectory(Path);
                }
                // Path is reassigned to the full file path here. If an exception occurs before
                // this line, the write below targets the original folder path instead.
                Path = GSTUtility.Library.FileFolder.combine(Path, "/", FileName);
                // Failures while creating the folder or deleting the old file are swallowed by the
                // empty catch. Only the write below can report an error.
                if (File.Exists(Path))
                {
                    File.Delete(Path);
                }
            }
            catch
            {
            }
            // This write sits outside the try, so I/O or permission errors propagate to the
            // caller.
            File.WriteAllText(Path, Contents);
            return true;
        }


        /// <summary>
        /// Reads host and port from the XML file at FilePath into the static TallSerever properties
        /// and returns TallSerever.flag. Any missing file, parse error or too-short node list
        /// leaves flag false with empty Server and Port.
        /// </summary>
        public static bool ReadTallyConfig(string FilePath)
        {
            try
            {
                // Resetting the shared properties first means a failed read never leaves values
                // from an earlier successful call behind.
                TallSerever.flag = false;
                TallSerever.Server = "";
                TallSerever.Port = "";

                if (File.Exists(FilePath))
                {
                    XmlDocument xDoc = new XmlDocument();
                    // With no resolver, loading the XML does not fetch external DTDs or entities
                    // that the file refers to.
                    xDoc.XmlResolver = null;
                    xDoc.Load(FilePath);
                    if (xDoc != null)
                    {
                        // Nodes are selected with the Globals.Tag_Tally XPath, and their position
                        // in the result decides which value each one supplies.
                        XmlNodeList NodeList = GSTUtility.Library.XMLLIB.Xml_SelectNodes(xDoc, GSTUtility.Library.Globals.Tag_Tally);
                        // At least three nodes are required, because the HOST and Port values come
                        // from nodes at index 1 and 2. The node at index 0 is not read.
                        if (GSTUtility.Library.XMLLIB.ReturnNodeCount(NodeList) >= 3)
                        {
                            TallSerever.flag = true;

                            // Both values are trimmed before they are stored, so surrounding
                            // whitespace in the XML does not reach callers.
                            TallSerever.Server = GSTUtility.Library.String.TrimAll(GSTUtility.Library.ADONet.GetNodeText(NodeList[1], @"HOST"));
                            TallSerever.Port = GSTUtility.Library.String.TrimAll(GSTUtility.Library.ADONet.GetNodeText(NodeList[2], @"Port"));
                        }
                    }
                }

            }
            catch
            {
            }
            // Exceptions are swallowed by the catch above, so the caller learns of any failure
            // only through a false return value.
            return TallSerever.flag;
        }


        /// <summary>
        /// Patches the TDL file named by Globals.GSTExport in TallyPath. Each Appendheader line is
        /// replaced by StartHeader plus a path line built from StartUpPath, lines equal to ToJson
        /// or FromJson are dropped, and the result is written back over the same file. Returns true
        /// when the file is rewritten or missing, and false after logging any other error.
        /// </summary>
        public static bool WriteTDL(string StartUpPath, string TallyPath)
        {
            try
            {
                // An empty TallyPath or a missing template is logged and reported as true, so
                // callers cannot tell this case from a successful rewrite by the return value.
                if (GSTUtility.Library.String.Length(TallyPath) == 0 || !File.Exists(GSTUtility.Library.String.combine(TallyPath, GSTUtility.Library.Globals.GSTExport)))
                {
                    WriteErrorLog(GSTUtility.Library.String.combine(GSTUtility.Library.Globals.TDL_Not_Found, DateTime.Now.ToString(GSTUtility.Library.Globals.DateTimeFormat)), GSTUtility.Library.Globals.LogFile);
                    return true;
                }
                // The whole template is read into memory and rebuilt line by line into NewTDL.
                string[] TDLTemplate = File.ReadAllLines(GSTUtility.Library.String.combine(TallyPath, GSTUtility.Library.Globals.GSTExport));
                List<string> NewTDL = GSTUtility.Library.Collection.New_StringList;
                foreach (string row in TDLTemplate)
                {
                    // Lines are compared after TrimAll on both sides, so indentation around the
                    // marker does not stop it from matching.
                    if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.TrimAll(row), GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.Appendheader)))
                    {
                        GSTUtility.Library.Collection.Add(NewTDL, GSTUtility.Library.Globals.StartHeader);
                        // The choice of FromJson or ToJson depends on the template's second line
                        // (index 1), not on the line being replaced. A template with fewer than
                        // two lines that contains the marker throws IndexOutOfRangeException,
                        // which the catch logs and turns into false.
                        if (GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.TrimAll(TDLTemplate[1]), GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ImportHeader)))
                        {
                            // Example: for the lines [A, ImportHeader, Appendheader, B] the output
                            // is [A, ImportHeader, StartHeader, the combination of
                            // JsonStartUpPath, StartUpPath and FromJson, B].
                            GSTUtility.Library.Collection.Add(NewTDL, GSTUtility.Library.String.combine(GSTUtility.Library.Globals.JsonStartUpPath, StartUpPath, GSTUtility.Library.Globals.FromJson));
                        }
                        else
                        {
                            GSTUtility.Library.Collection.Add(NewTDL, GSTUtility.Library.String.combine(GSTUtility.Library.Globals.JsonStartUpPath, StartUpPath, GSTUtility.Library.Globals.ToJson));
                        }

                        // The marker line itself is never copied, because StartHeader takes its
                        // place.
                        continue;
                    }

                    // Lines whose trimmed text equals ToJson or FromJson are left out; every other
                    // line is copied unchanged and in order.
                    if (!GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.TrimAll(row), GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.ToJson)))
                    {
                        if (!GSTUtility.Library.String.BothAreSame(GSTUtility.Library.String.TrimAll(row), GSTUtility.Library.String.TrimAll(GSTUtility.Library.Globals.FromJson)))
                        {
                            GSTUtility.Library.Collection.Add(NewTDL, row);
                        }

                    }
                }
                // The rebuilt list overwrites the template file in place.
                GSTUtility.Library.File.WriteAllLines(GSTUtility.Library.String.combine(TallyPath, GSTUtility.Library.Globals.GSTExport), NewTDL);
                return true;
            }
            catch (Exception ex)
            {
                // The log message joins TDLWriteError, the current time, a semicolon and the
                // exception details. If WriteErrorLog itself throws, that exception leaves
                // WriteTDL, because it is raised inside the catch.
                WriteErrorLog(GSTUtility.Library.String.combine(GSTUtility.Library.Globals.TDLWriteError, DateTime.Now.ToString(GSTUtility.Library.Globals.DateTimeFormat), GSTUtility.Library.Globals.SemiColon, GSTUtility.Library.BrasatiaException.ErrorDetailsForLog(ex)), GSTUtility.Library.Globals.LogFile);
                return false;
            }
        }

        /// <summary>
        /// Appends one line to the log file at the application startup path combined with
        /// logFilename. The line joins ErrMsg, a semicolon, the current local time and the product
        /// version. Exceptions from opening or writing the file reach the caller.
        /// </summary>
        public static void WriteErrorLog(string ErrMsg, string logFilename = @"\TLog.txt")
        {
            // File.AppendText creates the file when it does not exist and otherwise appends to its
            // end.
            StreamWriter errorWriter = File.AppendText(GSTUtility.Library.String.combine(GSTUtility.Library.Path.Application_StartupPath(), logFilename));
            errorWriter.WriteLine(GSTUtility.Library.String.combine(ErrMsg, GSTUtility.Library.Globals.SemiColon, DateTime.Now.ToString(), GSTUtility.Library.Version.ProductVersion()));
            // Closing the writer flushes the line to disk. The Dispose call after it has no
            // further effect.
            errorWriter.Close();
            errorWriter.Dispose();
        }

        /// <summary>
        /// Returns the first line of the version file under the startup path, or the empty string
        /// on any failure.
        /// </summary>
        public static string GetTallyFileVersion()
        {
            string VERSION = "";
            try
            {
                // Enumerable.First throws InvalidOperationException on an empty file, and
                // ReadAllLines throws on a missing one. The empty catch turns both into the empty
                // string.
                VERSION = File.ReadAllLines(GSTUtility.Library.String.combine(GSTUtility.Library.Path.Application_StartupPath(), GSTUtility.Library.Globals.VersionFile)).First();
            }
            catch (Exception) { }

            return VERSION;
        }
        
        /// <summary>
        /// Reads the export settings file under the startup path and returns them as the tuple
        /// (FLAG, SERVER, LAST_Updated_VESRION, PORT). A missing folder or file, an unmatched XML
        /// file or a load error gives (false, "", "", "").
        /// </summary>
        public static Tuple<bool, string, string, string> GetTallyConfiguration()
        {
            // The folder is checked first and the file inside it second. Either one missing skips
            // the load and returns the default tuple.
            string PATH = GSTUtility.Library.String.combine(GSTUtility.Library.Path.Application_StartupPath(), GSTUtility.Library.Globals.TallyFolder);
            string _TALLY_EXPORT_FILENAME = GSTUtility.Library.Globals.TallyExportFileName;
            string SERVER = "";
            string LAST_Updated_VESRION = "";
            string PORT = "";

            bool FLAG = false;
            if (Directory.Exists(PATH))
            {
                if (File.Exists(GSTUtility.Library.String.combine(PATH, "/", _TALLY_EXPORT_FILENAME)))
                {
                    XmlDocument _xDoc = GSTUtility.Library.XMLLIB.IntiXmlDoc();
                    // Clearing the resolver keeps the load from fetching any external DTD or
                    // entity that the file names.
                    _xDoc.XmlResolver = null;
                    try
                    {
                        _xDoc.Load(GSTUtility.Library.String.combine(PATH, "/", _TALLY_EXPORT_FILENAME));
                        // The primary XPath is built from Destination, the normalised result of
                        // ApplicationSettings.Folder.After() and Destination_2, so the node that
                        // is read depends on the current settings.
                        XmlNodeList NodeList = GSTUtility.Library.XMLLIB.Xml_SelectNodes(_xDoc, GSTUtility.Library.String.combine(GSTUtility.Library.Globals.Destination, GSTUtility.Library.String.RemoveInvalidCharacters(GSTUtility.Library.String.TrimAll(GSTUtility.Library.ApplicationSettings.Folder.After())), GSTUtility.Library.Globals.Destination_2));
                        // When the primary query finds nodes, all three values come from the first
                        // one, index 0.
                        if (GSTUtility.Library.XMLLIB.ReturnNodeCount(NodeList) > 0)
                        {

                            SERVER = GSTUtility.Library.ADONet.GetNodeText(NodeList[0], GSTUtility.Library.Globals.NodeText_PORT);
                            LAST_Updated_VESRION = GSTUtility.Library.ADONet.GetNodeText(NodeList[0], GSTUtility.Library.Globals.NodeText_Version);
                            PORT = GSTUtility.Library.ADONet.GetNodeText(NodeList[0], GSTUtility.Library.Globals.NodeText_START_UP_PATH);
                            FLAG = true;
                        }
                        else
                        {
                            // The fallback uses the Tag_Tally query and reads positionally from
                            // the nodes at index 1 and 2, the same layout that ReadTallyConfig
                            // expects.
                            NodeList = GSTUtility.Library.XMLLIB.Xml_SelectNodes(_xDoc, GSTUtility.Library.Globals.Tag_Tally);
                            if (GSTUtility.Library.XMLLIB.ReturnNodeCount(NodeList) > 0)
                            {
                                // The count test only ensures that one node exists, while indexes
                                // 1 and 2 are used. For an out-of-range index XmlNodeList returns
                                // null rather than throwing.
                                SERVER = GSTUtility.Library.ADONet.GetNodeText(NodeList[1], GSTUtility.Library.Globals.NodeText_PORT);
                                LAST_Updated_VESRION = GSTUtility.Library.ADONet.GetNodeText(NodeList[1], GSTUtility.Library.Globals.NodeText_Version);
                                PORT = GSTUtility.Library.ADONet.GetNodeText(NodeList[2], GSTUtility.Library.Globals.NodeText_START_UP_PATH);
                                FLAG = true;
                            }
                        }
                    }
                    catch (Exception)
                    {
                        // Any exception clears SERVER and the version and sets FLAG to false. PORT
                        // is assigned last in each branch, so it is still empty whenever an
                        // exception occurred.
                        SERVER = "";
                        LAST_Updated_VESRION = "";
                        FLAG = false;

                    }
                    finally
                    {
                        // Setting the document to null only drops this local reference, so the
                        // loaded XML becomes eligible for collection.
                        _xDoc = null;
                    }
                }
            }
            // The tuple items are Item1 FLAG, Item2 SERVER, Item3 LAST_Updated_VESRION and Item4
            // PORT. Callers depend on this order.
            return new Tuple<bool, string, string, string>(FLAG, SERVER, LAST_Updated_VESRION, PORT);
        }

        /// <summary>
        /// Returns the trimmed text of the first node under XN that matches the XPath Findtext. The
        /// result is the empty string when XN is null or nothing matches.
        /// </summary>
        public static string GetNodeText(XmlNode XN, string Findtext)
        {
            String ReturnVal = "";
            if (XN != null)
            {
                // The node list is counted before the single-node lookup, so text is read only
                // when at least one match exists.
                if (GSTUtility.Library.XMLLIB.ReturnNodeCount(GSTUtility.Library.XMLLIB.XML_SelectNode(XN, Findtext)) > 0)
                {
                    ReturnVal = GSTUtility.Library.String.TrimAll(GSTUtility.Library.ADONet.GetNodeText(GSTUtility.Library.XMLLIB.Xml_SelectSingleNode(XN, Findtext)));
                }
            }
            return ReturnVal;
        }

        #endregion



        /// <summary>
        /// Process-wide static holder for the values loaded by ReadTallyConfig. Every caller sees
        /// the same values, and each call to ReadTallyConfig replaces them. Before the first call,
        /// flag is false and both strings are null; after any call they are at least empty strings.
        /// </summary>
        public static class TallSerever
        {
            /// <summary>
            /// This is true only after ReadTallyConfig has loaded a file with at least three
            /// matching nodes; otherwise it is false.
            /// </summary>
            public static bool flag { get; set; }
            public static string Server { get; set; }
            public static string Port { get; set; }
        }
    }
}
