/*
 * Gives GST_3b_BLL a private holder of an empty DataSet and a private set of static pass-through
 * calls to the server object for GSTR-3B data. There is one read of all details, eight inserts and
 * three deletes for the interstate-supply sections. Every call takes the server object as an
 * explicit first argument and forwards its own arguments in the order received. The read and the
 * deletes hand the caller's exception carrier straight to the server. The inserts give the server
 * a local carrier and copy it out afterwards.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_3b_BLL, joined to the server object's members.</summary>
    public partial class GST_3b_BLL
    {
        /// <summary>
        /// Its only member returns a new DataSet with no tables and never contacts the server; each
        /// call yields a separate object.
        /// </summary>
        static class gst_TXN_3b
        {
            public static DataSet selectgst_3balldetail_Result() { return new DataSet(); }
        }
        /// <summary>
        /// These are plain static methods, not extension methods, inside a private nested class.
        /// Only GST_3b_BLL can reach them, and the server object must be passed in as remoteClient.
        /// </summary>
        static class gst_3b_DALC
        {
            /// <summary>
            /// Returns the server's DataSet as is. The out carrier is set to a fresh instance and
            /// then passed by ref, so the caller ends with that object as the server left it.
            /// ProcName and StateCode are forwarded unchanged, and no argument is checked here.
            /// </summary>
            public static DataSet selectgst_3balldetail(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, String ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_3BAllData(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Takes 25 amounts in five groups, a to e, each ordered totaltaxval, inttax, centax,
            /// statetax, cess, and forwards them by position to the server member spelled
            /// Insertgst_3boutsuptoreverse. The d group's centax arrives as ad_centax; only its
            /// position matters. After the amounts come FlagC1 to FlagC5 as strings, then FlagN1 to
            /// FlagN5 as decimals, a tail that every insert here carries.
            /// </summary>
            public static bool Insertgst_3bOutuptoreverse(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, String ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, Decimal a_totaltaxval, Decimal a_inttax, Decimal a_centax, Decimal a_statetax, Decimal a_cess, Decimal b_totaltaxval, Decimal b_inttax, Decimal b_centax, Decimal b_statetax, Decimal b_cess, Decimal c_totaltaxval, Decimal c_inttax, Decimal c_centax, Decimal c_statetax, Decimal c_cess, Decimal d_totaltaxval, Decimal d_inttax, Decimal ad_centax, Decimal d_statetax, Decimal d_cess, Decimal e_totaltaxval, Decimal e_inttax, Decimal e_centax, Decimal e_statetax, Decimal e_cess, String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5, Decimal FlagN1, Decimal FlagN2, Decimal FlagN3, Decimal FlagN4, Decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // The server writes its status into this local carrier by reference, and the
                // carrier reaches the caller only after the call returns.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3boutsuptoreverse(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, a_totaltaxval, a_inttax, a_centax, a_statetax, a_cess, b_totaltaxval, b_inttax, b_centax, b_statetax, b_cess, c_totaltaxval, c_inttax, c_centax, c_statetax, c_cess, d_totaltaxval, d_inttax, ad_centax, d_statetax, d_cess, e_totaltaxval, e_inttax, e_centax, e_statetax, e_cess, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Sends one row for the unper interstate section: pos, totaltaxval and inttax, then
            /// the ten flags. Its signature is identical to the compo and uinholder methods below,
            /// so swapping the method name still compiles but calls a different server member.
            /// </summary>
            public static bool Insertgst_3bdetailsofinterstatesupofunper(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, string ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, decimal pos, decimal totaltaxval, decimal inttax, String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5, Decimal FlagN1, Decimal FlagN2, Decimal FlagN3, Decimal FlagN4, Decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3bdetailsofinterstatesupofunper(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, pos, totaltaxval, inttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Takes the same arguments in the same order as the unper method; only the server
            /// member differs, here the compo one.
            /// </summary>
            public static bool Insertgst_3bdetailsofinterstatesupofcompo(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, string ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, decimal pos, decimal totaltaxval, decimal inttax, String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5, Decimal FlagN1, Decimal FlagN2, Decimal FlagN3, Decimal FlagN4, Decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3bdetailsofinterstatesupofcompo(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, pos, totaltaxval, inttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Takes the same arguments and order as the unper and compo methods, routed to the
            /// uinholder server member.
            /// </summary>
            public static bool Insertgst_3bdetailsofinterstatesupofuinholder(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, string ProcName, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, decimal pos, decimal totaltaxval, decimal inttax, String FlagC1, String FlagC2, String FlagC3, String FlagC4, String FlagC5, Decimal FlagN1, Decimal FlagN2, Decimal FlagN3, Decimal FlagN4, Decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3bdetailsofinterstatesupofuinholder(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, pos, totaltaxval, inttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Clears the unper section for the given year, month, state code and ids. Unlike the
            /// inserts, it takes no ProcName and passes the caller's own carrier straight through
            /// by ref instead of a local one.
            /// </summary>
            public static bool deletegst_3bdetailsofinterstatesupofunper(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.deletegst_3bdetailsofinterstatesupofunper(Fyear, Month, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Takes the same arguments as the unper delete, routed to the compo server member.
            /// </summary>
            public static bool deletegst_3bdetailsofinterstatesupofcompo(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.deletegst_3bdetailsofinterstatesupofcompo(Fyear, Month, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Takes the same arguments as the unper delete, routed to the uinholder server member.
            /// </summary>
            public static bool deletegst_3bdetailsofinterstatesupofuinholder(GetRemotClassObject remoteClient, Int32 Fyear, Int32 Month, string StateCode, Double GSTAsseessId, Double GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.deletegst_3bdetailsofinterstatesupofuinholder(Fyear, Month, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
            }
            /// <summary>
            /// Forwards 40 amounts in ten groups, each ordered itax, ctax, stax, cess, followed by
            /// the ten flags. The groups are a1 to a5, b1, b2, c, d1 and d2, so 5 + 2 + 1 + 2 = 10
            /// groups, and 10 × 4 = 40 decimals.
            /// </summary>
            public static bool Insertgst_3beligibleitc(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, decimal a1_itax, decimal a1_ctax, decimal a1_stax, decimal a1_cess, decimal a2_itax, decimal a2_ctax, decimal a2_stax, decimal a2_cess, decimal a3_itax, decimal a3_ctax, decimal a3_stax, decimal a3_cess, decimal a4_itax, decimal a4_ctax, decimal a4_stax, decimal a4_cess, decimal a5_itax, decimal a5_ctax, decimal a5_stax, decimal a5_cess, decimal b1_itax, decimal b1_ctax, decimal b1_stax, decimal b1_cess, decimal b2_itax, decimal b2_ctax, decimal b2_stax, decimal b2_cess, decimal c_itax, decimal c_ctax, decimal c_stax, decimal c_cess, decimal d1_itax, decimal d1_ctax, decimal d1_stax, decimal d1_cess, decimal d2_itax, decimal d2_ctax, decimal d2_stax, decimal d2_cess, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3beligibleitc(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, a1_itax, a1_ctax, a1_stax, a1_cess, a2_itax, a2_ctax, a2_stax, a2_cess, a3_itax, a3_ctax, a3_stax, a3_cess, a4_itax, a4_ctax, a4_stax, a4_cess, a5_itax, a5_ctax, a5_stax, a5_cess, b1_itax, b1_ctax, b1_stax, b1_cess, b2_itax, b2_ctax, b2_stax, b2_cess, c_itax, c_ctax, c_stax, c_cess, d1_itax, d1_ctax, d1_stax, d1_cess, d2_itax, d2_ctax, d2_stax, d2_cess, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Takes four amounts in the order exempt_interstate, exempt_intrastate,
            /// non_interstate, non_intrastate. Interstate comes before intrastate in both pairs,
            /// and all four are decimals, so swapped arguments still compile.
            /// </summary>
            public static bool Insertgst_3bexmnilnongst(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, decimal exempt_interstate, decimal exempt_intrastate, decimal non_interstate, decimal non_intrastate, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3bexmnilnongst(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, exempt_interstate, exempt_intrastate, non_interstate, non_intrastate, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
            /// <summary>
            /// Forwards 36 amounts in four groups, int, cen, st and cess. Each group has nine
            /// fields, ordered taxpayable, inttax, centax, sttax, cess, taxpaidtds, taxpaidcash,
            /// interest, latefee, so 4 × 9 = 36. Every one is a decimal passed by position, so a
            /// misplaced argument compiles without complaint.
            /// </summary>
            public static bool Insertgst_3bpaymentoftax(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, decimal int_taxpayable, decimal int_inttax, decimal int_centax, decimal int_sttax, decimal int_cess, decimal int_taxpaidtds, decimal int_taxpaidcash, decimal int_interest, decimal int_latefee, decimal cen_taxpayable, decimal cen_inttax, decimal cen_centax, decimal cen_sttax, decimal cen_cess, decimal cen_taxpaidtds, decimal cen_taxpaidcash, decimal cen_interest, decimal cen_latefee, decimal st_taxpayable, decimal st_inttax, decimal st_centax, decimal st_sttax, decimal st_cess, decimal st_taxpaidtds, decimal st_taxpaidcash, decimal st_interest, decimal st_latefee, decimal cess_taxpayable, decimal cess_inttax, decimal cess_centax, decimal cess_sttax, decimal cess_cess, decimal cess_taxpaidtds, decimal cess_taxpaidcash, decimal cess_interest, decimal cess_latefee, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3bpaymentoftax(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, int_taxpayable, int_inttax, int_centax, int_sttax, int_cess, int_taxpaidtds, int_taxpaidcash, int_interest, int_latefee, cen_taxpayable, cen_inttax, cen_centax, cen_sttax, cen_cess, cen_taxpaidtds, cen_taxpaidcash, cen_interest, cen_latefee, st_taxpayable, st_inttax, st_centax, st_sttax, st_cess, st_taxpaidtds, st_taxpaidcash, st_interest, st_latefee, cess_taxpayable, cess_inttax, cess_centax, cess_sttax, cess_cess, cess_taxpaidtds, cess_taxpaidcash, cess_interest, cess_latefee, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
            /// <summary>
            /// The TDS group is ordered tds_itax, tds_ctax, tds_sttax, but the TCS group is ordered
            /// tcs_ctax, tcs_itax, tcs_sttax. Both are forwarded in exactly that order, so a caller
            /// filling the TCS amounts must pass tcs_ctax before tcs_itax.
            /// </summary>
            public static bool Insertgst_3btdstcscredit(GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, out BrasatiaException.BrasatiaException webexception, decimal tds_itax, decimal tds_ctax, decimal tds_sttax, decimal tcs_ctax, decimal tcs_itax, decimal tcs_sttax, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Insertgst_3btdstcscredit(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref e, tds_itax, tds_ctax, tds_sttax, tcs_ctax, tcs_itax, tcs_sttax, FlagC1, FlagC2, FlagC3, FlagC4, FlagC5, FlagN1, FlagN2, FlagN3, FlagN4, FlagN5);
                webexception = e;
                return result;
            }
        }
    }
}
