/*
 * Defines plain data classes that hold amounts as doubles and group them into table objects for
 * JSON exchange through Newtonsoft.Json. With no attributes to rename them, Json.NET uses each
 * property name as its JSON key exactly as written, so renaming a property changes the keys read
 * and written. GSTR9_Table7 holds single objects and one list, GSTR9_Table8 and GSTR9_Table10 each
 * hold four amount groups, and GSTR9_Table9 and GSTR9_Table14 hold one small nested object per
 * key. No code here computes, validates or links values: each property reads or writes only its
 * own backing field, so the object graph is exactly what a caller or deserializer puts into it.
 * Unset doubles read as 0 and unset references as null, so a consumer can't tell a zero amount
 * from one that was never supplied.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Holds seven single-object slots and one list, all null after construction; with default
    /// Json.NET settings a null slot is written as a JSON null rather than left out.
    /// </summary>
    public class GSTR9_Table7
    {
        GSTR9_Rule37 _rule37;
        GSTR9_Rule39 _rule39;
        GSTR9_Rule42 _rule42;
        GSTR9_Rule43 _rule43;
        GSTR9_Sec17 _sec17;
        GSTR9_RevslTran1 _revsl_tran1;
        GSTR9_RevslTran2 _revsl_tran2;
        /// <summary>
        /// The constructor leaves this null, so code that adds entries must first assign a list;
        /// the setter keeps the caller's list itself, so later changes to that list also appear
        /// here.
        /// </summary>
        List<GSTR9_Other2> _other;

         public GSTR9_Table7()
        {
        }

        /// <summary>
        /// Like every property in this file, the setter stores the reference it is given without
        /// copying or checking it: assigning null clears the slot, and two tables given the same
        /// object share it.
        /// </summary>
        public GSTR9_Rule37 rule37
        {
            get { return _rule37; }
            set { _rule37 = value; }
        }

        public GSTR9_Rule39 rule39
        {
            get { return _rule39; }
            set { _rule39 = value; }
        }

        public GSTR9_Rule42 rule42
        {
            get { return _rule42; }
            set { _rule42 = value; }
        }

        public GSTR9_Rule43 rule43
        {
            get { return _rule43; }
            set { _rule43 = value; }
        }

        public GSTR9_Sec17 sec17
        {
            get { return _sec17; }
            set { _sec17 = value; }
        }

        public GSTR9_RevslTran1 revsl_tran1
        {
            get { return _revsl_tran1; }
            set { _revsl_tran1 = value; }
        }

        public GSTR9_RevslTran2 revsl_tran2
        {
            get { return _revsl_tran2; }
            set { _revsl_tran2 = value; }
        }

        /// <summary>
        /// GSTR9_Table9 also has a key named other, but there it is a single GSTR9_Other3, while
        /// here it is a list of GSTR9_Other2, so one type can't handle both.
        /// </summary>
        public List<GSTR9_Other2> other
        {
            get { return _other; }
            set { _other = value; }
        }
    }

    /// <summary>
    /// Has the same four amount keys as GSTR9_ItcNtAvaild, GSTR9_ItcNtEleg, GSTR9_IogTaxpaid and
    /// the three GSTR9_Rfd classes, but the types are separate, so one can't be assigned where
    /// another is expected.
    /// </summary>
    public class GSTR9_ItcInwdSupp
    {
        /// <summary>
        /// Doubles hold binary fractions, so a decimal amount such as 0.1 is stored only
        /// approximately; adding 0.1 and 0.2 gives 0.30000000000000004, so round before comparing
        /// totals.
        /// </summary>
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;

        /// <summary>
        /// Leaves all four amounts at 0. The parameterless constructor lets a deserializer create
        /// the object before filling properties from matching keys, and any key missing from the
        /// input stays 0.
        /// </summary>
        public GSTR9_ItcInwdSupp()
        {
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Same four amounts as GSTR9_ItcInwdSupp; no setter rejects negative values, NaN or infinity,
    /// so whatever is assigned is kept and later serialized.
    /// </summary>
    public class GSTR9_ItcNtAvaild
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;

        public GSTR9_ItcNtAvaild()
        {
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Same shape again; a value assigned here is independent of the matching field in the sibling
    /// classes held by GSTR9_Table8.
    /// </summary>
    public class GSTR9_ItcNtEleg
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;

        public GSTR9_ItcNtEleg()
        {
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Last of the four groups that GSTR9_Table8 holds; like the others, its amounts start at 0.
    /// </summary>
    public class GSTR9_IogTaxpaid
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;

        public GSTR9_IogTaxpaid()
        {
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Each of the four groups is null until assigned, so reading itc_inwd_supp.iamt on a fresh
    /// instance throws NullReferenceException; create each group, or null-check it, first.
    /// </summary>
    public class GSTR9_Table8
    {
        GSTR9_ItcInwdSupp _itc_inwd_supp;
        GSTR9_ItcNtAvaild _itc_nt_availd;
        GSTR9_ItcNtEleg _itc_nt_eleg;
        GSTR9_IogTaxpaid _iog_taxpaid;

        public GSTR9_Table8()
        {
        }

        public GSTR9_ItcInwdSupp itc_inwd_supp
        {
            get { return _itc_inwd_supp; }
            set { _itc_inwd_supp = value; }
        }

        public GSTR9_ItcNtAvaild itc_nt_availd
        {
            get { return _itc_nt_availd; }
            set { _itc_nt_availd = value; }
        }

        public GSTR9_ItcNtEleg itc_nt_eleg
        {
            get { return _itc_nt_eleg; }
            set { _itc_nt_eleg = value; }
        }

        public GSTR9_IogTaxpaid iog_taxpaid
        {
            get { return _iog_taxpaid; }
            set { _iog_taxpaid = value; }
        }
    }

    /// <summary>
    /// One of eight single-value classes, GSTR9_Iamt through GSTR9_Other3, that differ only by
    /// name. Each wraps one txpyble, so the matching key in GSTR9_Table9 serializes as a nested
    /// object of the form {"txpyble": ...} rather than as a bare number.
    /// </summary>
    public class GSTR9_Iamt
    {
        double _txpyble;

        public GSTR9_Iamt()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    public class GSTR9_Camt
    {
        double _txpyble;

        public GSTR9_Camt()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    public class GSTR9_Samt
    {
        double _txpyble; 

        public GSTR9_Samt()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    public class GSTR9_Csamt
    {
        double _txpyble;

        public GSTR9_Csamt()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    /// <summary>
    /// Same shape as GSTR9_Iamt; GSTR9_Intr2 adds txpaid and is the type GSTR9_Table14 uses for its
    /// intr key, so the two classes are not interchangeable.
    /// </summary>
    public class GSTR9_Intr
    {
        double _txpyble; 

        public GSTR9_Intr()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    public class GSTR9_Fee
    {
        double _txpyble;  

        public GSTR9_Fee()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    public class GSTR9_Pen
    {
        double _txpyble;

        public GSTR9_Pen()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    /// <summary>
    /// Holds the single txpyble behind GSTR9_Table9.other; it is a different type from the
    /// GSTR9_Other2 list that GSTR9_Table7 keeps under the same key name.
    /// </summary>
    public class GSTR9_Other3
    {
        double _txpyble;

        public GSTR9_Other3()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }
    }

    /// <summary>
    /// Eight nested slots, each null until assigned; a fresh instance serialized with default
    /// settings gives eight null keys, not eight zero amounts.
    /// </summary>
    public class GSTR9_Table9
    {
        GSTR9_Iamt _iamt;
        GSTR9_Camt _camt;
        GSTR9_Samt _samt;
        GSTR9_Csamt _csamt;
        GSTR9_Intr _intr;
        GSTR9_Fee _fee;
        GSTR9_Pen _pen;
        /// <summary>
        /// Field and property are named other although the type is GSTR9_Other3; the JSON key
        /// follows the property name, not the type name.
        /// </summary>
        GSTR9_Other3 _other;

        public GSTR9_Table9()
        {
        }

        public GSTR9_Iamt iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public GSTR9_Camt camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public GSTR9_Samt samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public GSTR9_Csamt csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        public GSTR9_Intr intr
        {
            get { return _intr; }
            set { _intr = value; }
        }

        public GSTR9_Fee fee
        {
            get { return _fee; }
            set { _fee = value; }
        }

        public GSTR9_Pen pen
        {
            get { return _pen; }
            set { _pen = value; }
        }

        public GSTR9_Other3 other
        {
            get { return _other; }
            set { _other = value; }
        }
    }

    /// <summary>
    /// Declares csamt first and iamt last, the reverse of GSTR9_ItcInwdSupp. Json.NET matches
    /// values to properties by name, so this order doesn't change which field an input key fills.
    /// </summary>
    public class GSTR9_ItcAvaild
    {
        double _csamt;
        double _samt;
        double _camt;
        double _iamt;

        public GSTR9_ItcAvaild()
        {
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
    }

    public class GSTR9_ItcRvsl
    {
        double _csamt;
        double _samt;
        double _camt;
        double _iamt;

        public GSTR9_ItcRvsl()
        {
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
    }

    /// <summary>
    /// Like GSTR9_CdnAmd, adds txval to the four amounts; the class keeps no relation between txval
    /// and the other values, so any total or ratio has to be computed by the caller.
    /// </summary>
    public class GSTR9_DbnAmd
    {
        double _csamt;
        double _samt;
        double _txval;
        double _camt;
        double _iamt;

        public GSTR9_DbnAmd()
        {
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
    }

    /// <summary>
    /// Identical in shape to GSTR9_DbnAmd yet a separate type, so converting between the two means
    /// copying all five fields.
    /// </summary>
    public class GSTR9_CdnAmd
    {
        double _csamt;
        double _samt;
        double _txval;
        double _camt;
        double _iamt;

        public GSTR9_CdnAmd()
        {
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
    }

    /// <summary>
    /// Holds four groups, each null until set. GSTR9_DbnAmd and GSTR9_CdnAmd carry five values each
    /// while the other two carry four, so code that loops over the groups can't treat them as one
    /// shape.
    /// </summary>
    public class GSTR9_Table10
    {
        GSTR9_ItcAvaild _itc_availd;
        GSTR9_ItcRvsl _itc_rvsl;
        GSTR9_DbnAmd _dbn_amd;
        GSTR9_CdnAmd _cdn_amd;

        public GSTR9_Table10()
        {
        }

        public GSTR9_ItcAvaild itc_availd
        {
            get { return _itc_availd; }
            set { _itc_availd = value; }
        }

        public GSTR9_ItcRvsl itc_rvsl
        {
            get { return _itc_rvsl; }
            set { _itc_rvsl = value; }
        }

        public GSTR9_DbnAmd dbn_amd
        {
            get { return _dbn_amd; }
            set { _dbn_amd = value; }
        }

        public GSTR9_CdnAmd cdn_amd
        {
            get { return _cdn_amd; }
            set { _cdn_amd = value; }
        }
    }

    /// <summary>
    /// Pairs txpyble with txpaid, and nothing ties the two together. For example, txpyble 100 and
    /// txpaid 120 are both stored as given, leaving a difference of -20 for any caller that
    /// subtracts them.
    /// </summary>
    public class GSTR9_Iamt2
    {
        double _txpyble;
        /// <summary>
        /// Starts at 0 like txpyble, so an object whose input held only txpyble reads back with
        /// txpaid 0.
        /// </summary>
        double _txpaid;

        public GSTR9_Iamt2()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }

        public double txpaid
        {
            get { return _txpaid; }
            set { _txpaid = value; }
        }
    }

    public class GSTR9_Camt2
    {
        double _txpyble;
        double _txpaid;

        public GSTR9_Camt2()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }

        public double txpaid
        {
            get { return _txpaid; }
            set { _txpaid = value; }
        }
    }

    public class GSTR9_Samt2
    {
        double _txpyble;
        double _txpaid;

        public GSTR9_Samt2()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }

        public double txpaid
        {
            get { return _txpaid; }
            set { _txpaid = value; }
        }
    }

    public class GSTR9_Csamt2
    {
        double _txpyble;
        double _txpaid;

        public GSTR9_Csamt2()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }

        public double txpaid
        {
            get { return _txpaid; }
            set { _txpaid = value; }
        }
    }

    public class GSTR9_Intr2
    {
        double _txpyble;
        double _txpaid;

        public GSTR9_Intr2()
        {
        }

        public double txpyble
        {
            get { return _txpyble; }
            set { _txpyble = value; }
        }

        public double txpaid
        {
            get { return _txpaid; }
            set { _txpaid = value; }
        }
    }

    /// <summary>
    /// Five slots that use the *2 types; unlike GSTR9_Table9 it has no fee, pen or other keys, and
    /// each slot is null until set.
    /// </summary>
    public class GSTR9_Table14
    {
        GSTR9_Iamt2 _iamt;
        GSTR9_Camt2 _camt;
        GSTR9_Samt2 _samt;
        GSTR9_Csamt2 _csamt;
        GSTR9_Intr2 _intr;

        public GSTR9_Table14()
        {
        }

        public GSTR9_Iamt2 iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public GSTR9_Camt2 camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public GSTR9_Samt2 samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public GSTR9_Csamt2 csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }

        public GSTR9_Intr2 intr
        {
            get { return _intr; }
            set { _intr = value; }
        }
    }

    /// <summary>
    /// First of three classes with the same four-amount shape; each instance stands alone, and
    /// comparing or combining them is left to callers.
    /// </summary>
    public class GSTR9_RfdClmd
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;

        public GSTR9_RfdClmd()
        {
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Same four amounts as GSTR9_RfdClmd; setting a value here doesn't read or change any other
    /// object.
    /// </summary>
    public class GSTR9_RfdSanc
    {
        double _iamt; 
        double _camt; 
        double _samt; 
        double _csamt;

        public GSTR9_RfdSanc()
        {
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }

    /// <summary>
    /// Last of the three; its doubles start at 0, and a deserializer leaves any key missing from
    /// the input at that 0.
    /// </summary>
    public class GSTR9_RfdRejt
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;

        public GSTR9_RfdRejt()
        {
        }

        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }

        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }

        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }

        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }
}
