/*
 * Defines plain data holders for two tables of a return record and the four-amount blocks they are
 * built from, with no behavior beyond storing values. Each class keeps private backing fields and
 * exposes matching public get/set properties, so a serializer or calling code can fill and read
 * every value freely. GSTR9_RECORDS_Table6 and GSTR9_RECORDS_Table7 sit at the top, and each of
 * their properties points to a sub-block or a list of sub-blocks. No constructor sets anything, so
 * a new object starts with every amount at 0.0 and every reference or list at null.
 */
using System.Net.Http;
using System.Net.Http.Headers;
using Newtonsoft.Json;
using System.Collections.Generic;

using System.Security.Cryptography;

using ICSharpCode.SharpZipLib.Zip;
using System.IO.Compression;


using System.Data.SqlClient;


namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Groups the sub-blocks of one table, most held singly and four held as lists that can carry
    /// any number of entries. The property names are written as they stand, lowercase with
    /// underscores, so under Json.NET's default naming they are also the JSON member names;
    /// renaming a property changes the JSON key.
    /// </summary>
    public class GSTR9_RECORDS_Table6
   {
        /// <summary>
        /// Stored and returned unchanged; nothing in these classes computes or checks it against
        /// the other fields.
        /// </summary>
        string _chksum;
        GSTR9_RECORDS_Itc3b _itc_3b;
        /// <summary>
        /// Left null until assigned, so callers that loop over it must guard against null; under
        /// Json.NET defaults a null list is written as JSON null, not as an empty array.
        /// </summary>
        List<GSTR9_RECORDS_SuppNonRchrg> _supp_non_rchrg;
        List<GSTR9_RECORDS_SuppRchrgUnreg> _supp_rchrg_unreg;
        List<GSTR9_RECORDS_SuppRchrgReg> _supp_rchrg_reg;
        List<GSTR9_RECORDS_Iog> _iog;
        GSTR9_RECORDS_Ios _ios;
        GSTR9_RECORDS_Isd _isd;
        GSTR9_RECORDS_ItcClmd _itc_clmd;
        GSTR9_RECORDS_Tran1 _tran1;
        GSTR9_RECORDS_Tran2 _tran2;
        GSTR9_RECORDS_Other _other;
        GSTR9_RECORDS_SubTotalBH _sub_totalBH;
        GSTR9_RECORDS_Difference _difference;
        GSTR9_RECORDS_SubTotalKM _sub_totalKM;
        GSTR9_RECORDS_TotalItcAvailed _total_itc_availed;

        /// <summary>
        /// Every property below is a direct pass-through to its field with no validation, so
        /// negative amounts, nulls and repeated list entries are all kept exactly as given.
        /// </summary>
        public string chksum { get { return _chksum; } set { _chksum = value; } }
        public GSTR9_RECORDS_Itc3b itc_3b { get { return _itc_3b; } set { _itc_3b = value; } }
        public List<GSTR9_RECORDS_SuppNonRchrg> supp_non_rchrg { get { return _supp_non_rchrg; } set { _supp_non_rchrg = value; } }
        public List<GSTR9_RECORDS_SuppRchrgUnreg> supp_rchrg_unreg { get { return _supp_rchrg_unreg; } set { _supp_rchrg_unreg = value; } }
        public List<GSTR9_RECORDS_SuppRchrgReg> supp_rchrg_reg { get { return _supp_rchrg_reg; } set { _supp_rchrg_reg = value; } }
        public List<GSTR9_RECORDS_Iog> iog { get { return _iog; } set { _iog = value; } }
        public GSTR9_RECORDS_Ios ios { get { return _ios; } set { _ios = value; } }
        public GSTR9_RECORDS_Isd isd { get { return _isd; } set { _isd = value; } }
        public GSTR9_RECORDS_ItcClmd itc_clmd { get { return _itc_clmd; } set { _itc_clmd = value; } }
        public GSTR9_RECORDS_Tran1 tran1 { get { return _tran1; } set { _tran1 = value; } }
        public GSTR9_RECORDS_Tran2 tran2 { get { return _tran2; } set { _tran2 = value; } }
        /// <summary>
        /// Holds one GSTR9_RECORDS_Other object, unlike GSTR9_RECORDS_Table7.other, which is a list
        /// of GSTR9_RECORDS_Other2 entries; the two tables shape their "other" data differently.
        /// </summary>
        public GSTR9_RECORDS_Other other { get { return _other; } set { _other = value; } }
        public GSTR9_RECORDS_SubTotalBH sub_totalBH { get { return _sub_totalBH; } set { _sub_totalBH = value; } }
        public GSTR9_RECORDS_Difference difference { get { return _difference; } set { _difference = value; } }
        public GSTR9_RECORDS_SubTotalKM sub_totalKM { get { return _sub_totalKM; } set { _sub_totalKM = value; } }
        public GSTR9_RECORDS_TotalItcAvailed total_itc_availed { get { return _total_itc_availed; } set { _total_itc_availed = value; } }
    }
    /// <summary>
    /// The same four-amount shape repeats in most classes in this file, each a separate type with
    /// identical members and no shared base class, so a change to one shape must be repeated in
    /// each copy by hand.
    /// </summary>
    public class GSTR9_RECORDS_Rule37
   {
        /// <summary>
        /// The amounts are binary doubles, so a value such as 0.1 is stored approximately; a sum of
        /// several entries can differ from the expected decimal figure in its last digits.
        /// </summary>
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        /// <summary>
        /// An amount never assigned reads as 0.0, so an unset value and a real zero cannot be told
        /// apart once the object exists.
        /// </summary>
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    /// <summary>
    /// Has the same members as GSTR9_RECORDS_Rule37, but the two are distinct types; an instance of
    /// one cannot be assigned where the other is expected.
    /// </summary>
    public class GSTR9_RECORDS_Rule39
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_Rule42
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_Rule43
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    /// <summary>
    /// Another copy of the four-amount block, referenced by GSTR9_RECORDS_Table7.sec17.
    /// </summary>
    public class GSTR9_RECORDS_Sec17
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_RevslTran1
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_RevslTran2
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    /// <summary>
    /// The only four-amount block in this file that also carries a free-text field, which lets each
    /// entry in GSTR9_RECORDS_Table7.other be labelled.
    /// </summary>
    public class GSTR9_RECORDS_Other2
   {
        /// <summary>
        /// May be null or empty; nothing here requires a value or limits its length.
        /// </summary>
        string _desc;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public string desc { get { return _desc; } set { _desc = value; } }
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_TotItcRevd
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_NetItcAval
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    /// <summary>
    /// Groups the second table: seven named single blocks, one list of described entries and two
    /// total-style blocks, plus a checksum string.
    /// </summary>
    public class GSTR9_RECORDS_Table7
   {
        /// <summary>
        /// Stored and returned as given, like GSTR9_RECORDS_Table6.chksum; nothing here computes
        /// it.
        /// </summary>
        string _chksum;
        GSTR9_RECORDS_Rule37 _rule37;
        GSTR9_RECORDS_Rule39 _rule39;
        GSTR9_RECORDS_Rule42 _rule42;
        GSTR9_RECORDS_Rule43 _rule43;
        GSTR9_RECORDS_Sec17 _sec17;
        GSTR9_RECORDS_RevslTran1 _revsl_tran1;
        GSTR9_RECORDS_RevslTran2 _revsl_tran2;
        /// <summary>
        /// Null until assigned; each element is a GSTR9_RECORDS_Other2, so any number of labelled
        /// amount rows can be attached.
        /// </summary>
        List<GSTR9_RECORDS_Other2> _other;
        GSTR9_RECORDS_TotItcRevd _tot_itc_revd;
        GSTR9_RECORDS_NetItcAval _net_itc_aval;

        public string chksum { get { return _chksum; } set { _chksum = value; } }
        public GSTR9_RECORDS_Rule37 rule37 { get { return _rule37; } set { _rule37 = value; } }
        public GSTR9_RECORDS_Rule39 rule39 { get { return _rule39; } set { _rule39 = value; } }
        public GSTR9_RECORDS_Rule42 rule42 { get { return _rule42; } set { _rule42 = value; } }
        public GSTR9_RECORDS_Rule43 rule43 { get { return _rule43; } set { _rule43 = value; } }
        public GSTR9_RECORDS_Sec17 sec17 { get { return _sec17; } set { _sec17 = value; } }
        public GSTR9_RECORDS_RevslTran1 revsl_tran1 { get { return _revsl_tran1; } set { _revsl_tran1 = value; } }
        public GSTR9_RECORDS_RevslTran2 revsl_tran2 { get { return _revsl_tran2; } set { _revsl_tran2 = value; } }
        /// <summary>
        /// Returns the stored list itself, so adding to or removing from the returned list changes
        /// this table's contents directly.
        /// </summary>
        public List<GSTR9_RECORDS_Other2> other { get { return _other; } set { _other = value; } }
        /// <summary>
        /// Holds whatever is assigned; nothing in this class adds the rule, section or reversal
        /// blocks into it. For example, setting rule37.iamt to 50 and rule42.iamt to 30 leaves
        /// tot_itc_revd at null or at its previous value, not 80.
        /// </summary>
        public GSTR9_RECORDS_TotItcRevd tot_itc_revd { get { return _tot_itc_revd; } set { _tot_itc_revd = value; } }
        public GSTR9_RECORDS_NetItcAval net_itc_aval { get { return _net_itc_aval; } set { _net_itc_aval = value; } }
    }
    /// <summary>
    /// A standalone four-amount block; neither table class in this file has a property of this
    /// type, so it is filled and read by its own holder.
    /// </summary>
    public class GSTR9_RECORDS_Itc2a
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    /// <summary>
    /// Same shape as the other four-amount blocks; like GSTR9_RECORDS_TotItcRevd it keeps only what
    /// is assigned and does not total any other object.
    /// </summary>
    public class GSTR9_RECORDS_ItcTot
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_ItcInwdSupp
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    public class GSTR9_RECORDS_ItcNtAvaild
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }
    /// <summary>
    /// The last of the standalone four-amount blocks here, with default values of 0.0 in all four
    /// amounts until set.
    /// </summary>
    public class GSTR9_RECORDS_ItcNtEleg
   {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public double iamt { get { return _iamt; } set { _iamt = value; } }
        public double camt { get { return _camt; } set { _camt = value; } }
        public double samt { get { return _samt; } set { _samt = value; } }
        public double csamt { get { return _csamt; } set { _csamt = value; } }
    }

}
