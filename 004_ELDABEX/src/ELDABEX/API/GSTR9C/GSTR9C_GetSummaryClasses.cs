/*
 * Plain data holders for the parts of a GSTR9C summary, grouped by table number, with no logic or
 * validation of their own. Each class keeps private backing fields and exposes them through
 * get/set properties whose lowercase snake_case names, not the field names, are what callers and
 * any property-based serializer see. Larger tables are built from the smaller types: Table11 and
 * Table14 hold a list of line rows plus single sub-objects, and AddLiab holds a list of TaxPay
 * rows plus one AuditAddr. Nothing is initialised, so every list and nested object starts null and
 * every number starts at 0.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Top-level holder for table 9: a list of per-rate rows plus one object for each other amount
    /// group. Any member may be null when unset, so readers must check before walking rate or
    /// dereferencing a sub-object.
    /// </summary>
    public class GSTR9C_GetSumm_Table9
    {
        List<GSTR9C_GetSumm_Rate> Grate;
        GSTR9C_GetSumm_Inter Ginter;
        GSTR9C_GetSumm_LateFee Glate_fee;
        GSTR9C_GetSumm_Pen Gpen;
        GSTR9C_GetSumm_Oth Goth;
        GSTR9C_GetSumm_TotAmtPayable Gtot_amt_payable;
        GSTR9C_GetSumm_UnrecAmt Gunrec_amt;
        GSTR9C_GetSumm_TotAmtPaid Gtot_amt_paid;
        public List<GSTR9C_GetSumm_Rate> rate { get => Grate; set => Grate = value; }
        public GSTR9C_GetSumm_Inter inter { get => Ginter; set => Ginter = value; }
        public GSTR9C_GetSumm_LateFee late_fee { get => Glate_fee; set => Glate_fee = value; }
        public GSTR9C_GetSumm_Pen pen { get => Gpen; set => Gpen = value; }

        public GSTR9C_GetSumm_Oth oth { get => Goth; set => Goth = value; }

        public GSTR9C_GetSumm_TotAmtPayable tot_amt_payable { get => Gtot_amt_payable; set => Gtot_amt_payable = value; }

        public GSTR9C_GetSumm_UnrecAmt unrec_amt { get => Gunrec_amt; set => Gunrec_amt = value; }

        public GSTR9C_GetSumm_TotAmtPaid tot_amt_paid { get => Gtot_amt_paid; set => Gtot_amt_paid = value; }


    }

    /// <summary>
    /// A number/description pair used as a row of the Table10 list. Rsn4 and Rsn5 have the same
    /// members but are separate types, so a change to one does not reach the others.
    /// </summary>
    public class GSTR9C_GetSumm_Rsn3
    {
        string Gnum;
        string Gdesc;
        public string number { get => Gnum; set => Gnum = value; }

        public string desc { get => Gdesc; set => Gdesc = value; }

    }
    /// <summary>
    /// Wraps only the rsn list; an unset list is null rather than empty, so loops over it need a
    /// null check.
    /// </summary>
    public class GSTR9C_GetSumm_Table10
    {
        List<GSTR9C_GetSumm_Rsn3> Grsn;
        public List<GSTR9C_GetSumm_Rsn3> rsn { get => Grsn; set => Grsn = value; }


    }
    /// <summary>
    /// One row of the table 11 rate list: a text description, a taxable value and four tax-head
    /// amounts. All amounts are double, so a value such as 1234.56 is kept, but binary rounding can
    /// show up when many rows are summed.
    /// </summary>
    public class GSTR9C_GetSumm_Rate2
    {
        string GRdesc;
        double GRtax_val;
        double GRcgst;
        double GRsgst;
        double GRigst;
        double GRcess;

        public string desc { get => GRdesc; set => GRdesc = value; }

        public double tax_val { get => GRtax_val; set => GRtax_val = value; }

        public double cgst { get => GRcgst; set => GRcgst = value; }

        public double sgst { get => GRsgst; set => GRsgst = value; }

        public double igst { get => GRigst; set => GRigst = value; }

        public double cess { get => GRcess; set => GRcess = value; }


    }
    /// <summary>
    /// Inter2, LateFee2, Pen2 and Oth2 share these four double members. Each is its own type, so
    /// Table11 can change one group without touching the types that table 9 uses.
    /// </summary>
    public class GSTR9C_GetSumm_Inter2
    {
        double Gcgst;
        double Gsgst;
        double Gigst;
        double Gcess;


        public double cgst { get => Gcgst; set => Gcgst = value; }

        public double sgst { get => Gsgst; set => Gsgst = value; }

        public double igst { get => Gigst; set => Gigst = value; }

        public double cess { get => Gcess; set => Gcess = value; }


    }
    public class GSTR9C_GetSumm_LateFee2
    {
        double Gcgst;
        double Gsgst;
        double Gigst;
        double Gcess;


        public double cgst { get => Gcgst; set => Gcgst = value; }

        public double sgst { get => Gsgst; set => Gsgst = value; }


        public double igst { get => Gigst; set => Gigst = value; }

        public double cess { get => Gcess; set => Gcess = value; }


    }
    public class GSTR9C_GetSumm_Pen2
    {
        double Gcgst;
        double Gsgst;
        double Gigst;
        double Gcess;

        public double cgst { get => Gcgst; set => Gcgst = value; }

        public double sgst { get => Gsgst; set => Gsgst = value; }

        public double igst { get => Gigst; set => Gigst = value; }

        public double cess { get => Gcess; set => Gcess = value; }


    }
    public class GSTR9C_GetSumm_Oth2
    {
        double Gcgst;
        double Gsgst;
        double Gigst;
        double Gcess;

        public double cgst { get => Gcgst; set => Gcgst = value; }

        public double sgst { get => Gsgst; set => Gsgst = value; }

        public double igst { get => Gigst; set => Gigst = value; }

        public double cess { get => Gcess; set => Gcess = value; }


    }
    /// <summary>
    /// Same layout as Table9 without its last three members, but built from the types ending in 2.
    /// Because those member types are unrelated to the table 9 ones, values can't be assigned
    /// across tables without copying member by member.
    /// </summary>
    public class GSTR9C_GetSumm_Table11
    {
        List<GSTR9C_GetSumm_Rate2> Grate;
        GSTR9C_GetSumm_Inter2 Ginter;
        GSTR9C_GetSumm_LateFee2 Glate_fee;
        GSTR9C_GetSumm_Pen2 Gpen;
        GSTR9C_GetSumm_Oth2 Goth;

        public List<GSTR9C_GetSumm_Rate2> rate { get => Grate; set => Grate = value; }

        public GSTR9C_GetSumm_Inter2 inter { get => Ginter; set => Ginter = value; }

        public GSTR9C_GetSumm_LateFee2 late_fee { get => Glate_fee; set => Glate_fee = value; }

        public GSTR9C_GetSumm_Pen2 pen { get => Gpen; set => Gpen = value; }

        public GSTR9C_GetSumm_Oth2 oth { get => Goth; set => Goth = value; }


    }
    /// <summary>
    /// Mixes numeric types: itc_avail, itc_book_earl, itc_book_curr and unrec_itc are double, while
    /// itc_avail_audited and itc_claim are long.
    /// </summary>
    public class GSTR9C_GetSumm_Table12
    {
        double Gitc_avail;
        double Gitc_book_earl;
        double Gitc_book_curr;
        /// <summary>
        /// A long keeps only whole units: 1234.56 cannot be stored here, whereas itc_avail holds it
        /// intact. Convert explicitly when combining these with the double members, since a C# cast
        /// from double to long truncates toward zero (1234.56 becomes 1234).
        /// </summary>
        long Gitc_avail_audited;
        long Gitc_claim;
        /// <summary>
        /// A double like itc_avail, so paise are kept. GSTR9C_GetSumm_UnrecItc.itc_avail uses the
        /// same double type, so change both together.
        /// </summary>
        double Gunrec_itc;
        public double itc_avail { get => Gitc_avail; set => Gitc_avail = value; }

        public double itc_book_earl { get => Gitc_book_earl; set => Gitc_book_earl = value; }

        public double itc_book_curr { get => Gitc_book_curr; set => Gitc_book_curr = value; }

        public long itc_avail_audited { get => Gitc_avail_audited; set => Gitc_avail_audited = value; }

        public long itc_claim { get => Gitc_claim; set => Gitc_claim = value; }

        public double unrec_itc { get => Gunrec_itc; set => Gunrec_itc = value; }


    }
    /// <summary>
    /// Row shape for the table 13 reason list; number is a string, so leading zeros or non-digit
    /// text are kept exactly as given.
    /// </summary>
    public class GSTR9C_GetSumm_Rsn4
    {
        string Gnum;
        string Gdesc;

        public string number { get => Gnum; set => Gnum = value; }

        public string desc { get => Gdesc; set => Gdesc = value; }



    }

    //table13
    public class GSTR9C_GetSumm_Table13
    {
        /// <summary>
        /// Sole member; an unset list reads as null.
        /// </summary>
        List<GSTR9C_GetSumm_Rsn4> Grsn;

        public List<GSTR9C_GetSumm_Rsn4> rsn { get => Grsn; set => Grsn = value; }


    }

    //table14
    public class GSTR9C_GetSumm_Item
    {
        /// <summary>
        /// A table 14 line row: a description plus three double amounts, val, itc_amt and
        /// itc_avail.
        /// </summary>
        string Gdesc;
        double Gval;
        double Gitc_amt;
        double Gitc_avail;

        public string desc { get => Gdesc; set => Gdesc = value; }

        public double val { get => Gval; set => Gval = value; }

        public double itc_amt { get => Gitc_amt; set => Gitc_amt = value; }

        public double itc_avail { get => Gitc_avail; set => Gitc_avail = value; }


    }
    /// <summary>
    /// TotEligItc and ItcClaim each wrap a single long itc_avail, while UnrecItc wraps a double, so
    /// the three Table14 totals do not share one numeric type.
    /// </summary>
    public class GSTR9C_GetSumm_TotEligItc
    {
        long Gitc_avail;
        public long itc_avail { get => Gitc_avail; set => Gitc_avail = value; }


    }
    public class GSTR9C_GetSumm_ItcClaim
    {
        long Gitc_avail;
        public long itc_avail { get => Gitc_avail; set => Gitc_avail = value; }

    }
    public class GSTR9C_GetSumm_UnrecItc
    {

        /// <summary>
        /// double, the same type as GSTR9C_GetSumm_Table12.unrec_itc, so paise are kept.
        /// </summary>
        double Gitc_avail;

        public double itc_avail { get => Gitc_avail; set => Gitc_avail = value; }

    }
    /// <summary>
    /// Groups the table 14 item rows with its three single-value totals. Nothing here derives those
    /// totals from items, so they stay whatever the caller sets, even if they disagree with the
    /// rows.
    /// </summary>
    public class GSTR9C_GetSumm_Table14
    {
        List<GSTR9C_GetSumm_Item> Gitems;
        GSTR9C_GetSumm_TotEligItc Gtot_elig_itc;
        GSTR9C_GetSumm_ItcClaim Gitc_claim;
        GSTR9C_GetSumm_UnrecItc Gunrec_itc;


        public List<GSTR9C_GetSumm_Item> items { get => Gitems; set => Gitems = value; }

        public GSTR9C_GetSumm_TotEligItc tot_elig_itc { get => Gtot_elig_itc; set => Gtot_elig_itc = value; }

        public GSTR9C_GetSumm_ItcClaim itc_claim { get => Gitc_claim; set => Gitc_claim = value; }

        public GSTR9C_GetSumm_UnrecItc unrec_itc { get => Gunrec_itc; set => Gunrec_itc = value; }

    }
    //table15
    public class GSTR9C_GetSumm_Rsn5
    {
        /// <summary>
        /// Row shape for the table 15 reason list, with the same members as Rsn3 and Rsn4.
        /// </summary>
        string Gnum;
        string Gdesc;

        public string number { get => Gnum; set => Gnum = value; }

        public string desc { get => Gdesc; set => Gdesc = value; }


    }
    public class GSTR9C_GetSumm_Table15
    {
        List<GSTR9C_GetSumm_Rsn5> Grsn;
        public List<GSTR9C_GetSumm_Rsn5> rsn { get => Grsn; set => Grsn = value; }

    }
    //Table16
    public class GSTR9C_GetSumm_Table16
    {
        /// <summary>
        /// Flat table 16 amounts: unlike Table9 and Table11, interest and penalty are plain doubles
        /// here, not sub-objects with per-head amounts.
        /// </summary>
        double Gcgst;
        double Gsgst;
        double Gigst;
        double Gcess;
        double Ginter; //interest
        double Gpen; //penalty

        public double cgst { get => Gcgst; set => Gcgst = value; }

        public double sgst { get => Gsgst; set => Gsgst = value; }

        public double igst { get => Gigst; set => Gigst = value; }

        public double cess { get => Gcess; set => Gcess = value; }

        public double inter { get => Ginter; set => Ginter = value; }

        public double pen { get => Gpen; set => Gpen = value; }


    }
    /// <summary>
    /// One row of AddLiab.tax_pay: a description, a value and four tax-head amounts, all double.
    /// </summary>
    public class GSTR9C_GetSumm_TaxPay
    {
        string Gdesc;
        double Gval;
        double Gigst;
        double Gcgst;
        double Gsgst;
        double Gcess;

        public string desc { get => Gdesc; set => Gdesc = value; }

        public double val { get => Gval; set => Gval = value; }

        public double igst { get => Gigst; set => Gigst = value; }

        public double cgst { get => Gcgst; set => Gcgst = value; }

        public double sgst { get => Gsgst; set => Gsgst = value; }

        public double cess { get => Gcess; set => Gcess = value; }


    }
    /// <summary>
    /// Postal address parts as free text, with pin_code as the only numeric member.
    /// </summary>
    public class GSTR9C_GetSumm_AuditAddr
    {
        string Gbno;
        string Gfno;
        string Gbuilding;
        string Groad;
        string Gcity;
        string Gdistrict;
        string Gstate;
        /// <summary>
        /// Held as int, so a code written with a leading zero loses it: "012345" parsed to int
        /// becomes 12345. Six-digit values fit well within the int range; an unset value reads as
        /// 0.
        /// </summary>
        int Gpin_code;

        public string bno { get => Gbno; set => Gbno = value; }

        public string fno { get => Gfno; set => Gfno = value; }

        public string building { get => Gbuilding; set => Gbuilding = value; }

        public string road { get => Groad; set => Groad = value; }

        public string city { get => Gcity; set => Gcity = value; }

        public string district { get => Gdistrict; set => Gdistrict = value; }

        public string state { get => Gstate; set => Gstate = value; }

        public int pin_code { get => Gpin_code; set => Gpin_code = value; }


    }
    /// <summary>
    /// Combines the tax_pay rows with signer details and the audit address. Only tax_pay and
    /// audit_addr are objects; every other member is a string with no format check.
    /// </summary>
    public class GSTR9C_GetSumm_AddLiab
    {
        List<GSTR9C_GetSumm_TaxPay> Gtax_pay;
        string Gplace;
        string Gsignatory;
        string Gmem_no;
        /// <summary>
        /// The date is kept as a string, so no parsing happens here; whoever writes and reads it
        /// must agree on the text format.
        /// </summary>
        string Gdate;
        GSTR9C_GetSumm_AuditAddr Gaudit_addr;
        string Gpan_no;

        public List<GSTR9C_GetSumm_TaxPay> tax_pay { get => Gtax_pay; set => Gtax_pay = value; }

        public string place { get => Gplace; set => Gplace = value; }

        public string signatory { get => Gsignatory; set => Gsignatory = value; }

        public string mem_no { get => Gmem_no; set => Gmem_no = value; }

        public string date { get => Gdate; set => Gdate = value; }

        public GSTR9C_GetSumm_AuditAddr audit_addr { get => Gaudit_addr; set => Gaudit_addr = value; }

        public string pan_no { get => Gpan_no; set => Gpan_no = value; }


    }
}
