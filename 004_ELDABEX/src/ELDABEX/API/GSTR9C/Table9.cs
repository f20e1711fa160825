/*
 * Defines plain mutable data holders for numbered tables. Table7 and Table12 hold flat double
 * figures, while Table9 and Table11 group small amount objects and a list of rate rows. Most small
 * classes here share one shape of four doubles (sgst, cgst, igst and cess) but are separate types,
 * so a value of one cannot be passed where another is expected without copying its fields. Each
 * table carries its own List<Error>, and AddLiab in Table11.cs also uses Error. Nothing is
 * initialized or validated, so amounts default to 0 and references to null.
 */
using System.Collections.Generic;
using Newtonsoft.Json;


namespace ELDABEX.API.GSTR9C {
#region Class Inter
	/// <summary>
	/// Four amounts for Table9's inter field. It has the same layout as Inter2, which Table11 uses
	/// instead.
	/// </summary>
	public class Inter
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _igst;
	#endregion
		
	#region constructors	
		public Inter() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
	#endregion
	}
#endregion
#region Class UnrecAmt
	/// <summary>
	/// Amounts for Table9's unrec_amt. A 0 here cannot be told apart from a field that was never
	/// set, because doubles default to 0.
	/// </summary>
	public class UnrecAmt
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _igst;
	#endregion
		
	#region constructors	
		public UnrecAmt() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
	#endregion
	}
#endregion
#region Class PenaltyAmounts
	/// <summary>
	/// Penalty figures for Table9.pen. PenaltyDetails has identical fields and serves Table11.pen.
	/// </summary>
	public class PenaltyAmounts
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _igst;
	#endregion
		
	#region constructors	
		public PenaltyAmounts() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
	#endregion
	}
#endregion
#region Class Table9
	/// <summary>
	/// Aggregates the parts of table 9 by reference. oth, tot_amt_payable, late_fee, rate and
	/// tot_amt_paid use types declared elsewhere; the rest use the classes above. The constructor
	/// leaves every reference null, so reading table9.inter.igst on a fresh object throws a
	/// NullReferenceException unless inter was assigned first.
	/// </summary>
	public class Table9
	{
	#region private variables
		private OtherTax _oth;	
		private TotAmtPayable _totAmtPayable;	
		private LateFee _lateFee;	
		/// <summary>
		/// Rate rows of a type declared elsewhere. The list is null until assigned, so readers must
		/// handle both a null list and an empty one.
		/// </summary>
		private List<Rate> _rate;	
		private TotAmtPaid _totAmtPaid;	
		private Inter _inter;	
		private UnrecAmt _unrecAmt;	
		private PenaltyAmounts _pen;	
		/// <summary>
		/// Error entries attached to this table. The class never adds to this list itself, so
		/// entries come only from whoever sets it.
		/// </summary>
		private List<Error> _errors;	
	#endregion
		
	#region constructors	
		public Table9() {
		}
	#endregion
	
	#region public methods
		public OtherTax oth {
			get {
				return _oth;
			}
			set {
				_oth = value;
			}
		}
		public TotAmtPayable tot_amt_payable {
			get {
				return _totAmtPayable;
			}
			set {
				_totAmtPayable = value;
			}
		}
		public LateFee late_fee {
			get {
				return _lateFee;
			}
			set {
				_lateFee = value;
			}
		}
		public List<Rate> rate {
			get {
				return _rate;
			}
			set {
				_rate = value;
			}
		}
		public TotAmtPaid tot_amt_paid {
			get {
				return _totAmtPaid;
			}
			set {
				_totAmtPaid = value;
			}
		}
		public Inter inter {
			get {
				return _inter;
			}
			set {
				_inter = value;
			}
		}
		public UnrecAmt unrec_amt {
			get {
				return _unrecAmt;
			}
			set {
				_unrecAmt = value;
			}
		}
		public PenaltyAmounts pen {
			get {
				return _pen;
			}
			set {
				_pen = value;
			}
		}
		public List<Error> errors {
			get {
				return _errors;
			}
			set {
				_errors = value;
			}
		}
	#endregion
	}
#endregion
#region Class Table7
	/// <summary>
	/// Flat figures for table 7, each a double that defaults to 0. No figure is derived from the
	/// others here. For example, unrec_tax_turn is not computed from tax_turn_annul and
	/// tax_turn_adj; it holds whatever was set directly.
	/// </summary>
	public class Table7
	{
	#region private variables
		private double _zeroSup;
		private double _othrTurnovr;
		private double _taxTurnAdj;
		private double _revSup;
		private double _annulTurnAdj;
		private double _taxTurnAnnul;
		private double _unrecTaxTurn;	
		private List<Error> _errors;	
	#endregion
		
	#region constructors	
		public Table7() {
		}
	#endregion
	
	#region public methods
		public double zero_sup {
			get {
				return _zeroSup;
			}
			set {
				_zeroSup = value;
			}
		}
		public double othr_turnovr {
			get {
				return _othrTurnovr;
			}
			set {
				_othrTurnovr = value;
			}
		}
		public double tax_turn_adj {
			get {
				return _taxTurnAdj;
			}
			set {
				_taxTurnAdj = value;
			}
		}
		public double rev_sup {
			get {
				return _revSup;
			}
			set {
				_revSup = value;
			}
		}
		public double annul_turn_adj {
			get {
				return _annulTurnAdj;
			}
			set {
				_annulTurnAdj = value;
			}
		}
		public double tax_turn_annul {
			get {
				return _taxTurnAnnul;
			}
			set {
				_taxTurnAnnul = value;
			}
		}
		public double unrec_tax_turn {
			get {
				return _unrecTaxTurn;
			}
			set {
				_unrecTaxTurn = value;
			}
		}
		public List<Error> errors {
			get {
				return _errors;
			}
			set {
				_errors = value;
			}
		}
	#endregion
	}
#endregion
#region Class OtherAmounts
	/// <summary>
	/// Amounts used as Table11.oth. It has the same four fields as Inter, UnrecAmt and the other
	/// four-amount classes.
	/// </summary>
	public class OtherAmounts
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _igst;
	#endregion
		
	#region constructors	
		public OtherAmounts() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
	#endregion
	}
#endregion
#region Class LateFee2
	/// <summary>
	/// Late-fee amounts for Table11.late_fee. Table9 uses a separate LateFee type for its own
	/// late_fee.
	/// </summary>
	public class LateFee2
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _igst;
	#endregion
		
	#region constructors	
		public LateFee2() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
	#endregion
	}
#endregion
#region Class Rate2
	/// <summary>
	/// One rate row for Table11.rate: tax_val, the four amounts and a desc label. Each value is
	/// stored independently. For example, a row with tax_val 1000 and igst 180 keeps both numbers
	/// as given, and no rate is applied or checked.
	/// </summary>
	public class Rate2
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _taxVal;
		private double _igst;
		private string _desc;
	#endregion
		
	#region constructors	
		public Rate2() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double tax_val {
			get {
				return _taxVal;
			}
			set {
				_taxVal = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
		public string desc {
			get {
				return _desc;
			}
			set {
				_desc = value;
			}
		}
	#endregion
	}
#endregion
#region Class Inter2
	/// <summary>
	/// Amounts for Table11.inter, laid out like Inter.
	/// </summary>
	public class Inter2
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _igst;
	#endregion
		
	#region constructors	
		public Inter2() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
	#endregion
	}
#endregion
#region Class PenaltyDetails
	/// <summary>
	/// Amounts for Table11.pen.
	/// </summary>
	public class PenaltyDetails
	{
	#region private variables
		private double _sgst;
		private double _cgst;
		private double _cess;
		private double _igst;
	#endregion
		
	#region constructors	
		public PenaltyDetails() {
		}
	#endregion
	
	#region public methods
		public double sgst {
			get {
				return _sgst;
			}
			set {
				_sgst = value;
			}
		}
		public double cgst {
			get {
				return _cgst;
			}
			set {
				_cgst = value;
			}
		}
		public double cess {
			get {
				return _cess;
			}
			set {
				_cess = value;
			}
		}
		public double igst {
			get {
				return _igst;
			}
			set {
				_igst = value;
			}
		}
	#endregion
	}
#endregion
#region Class Table11
	/// <summary>
	/// Groups the four-amount objects, a list of Rate2 rows and errors for table 11. Unlike Table9,
	/// it has no payable, paid or unrec_amt parts. All references start as null.
	/// </summary>
	public class Table11
	{
	#region private variables
		private OtherAmounts _oth;	
		private LateFee2 _lateFee;	
		/// <summary>
		/// Null until assigned, so readers need to cope with both a null list and an empty one.
		/// </summary>
		private List<Rate2> _rate;	
		private Inter2 _inter;	
		private PenaltyDetails _pen;	
		private List<Error> _errors;	
	#endregion
		
	#region constructors	
		public Table11() {
		}
	#endregion
	
	#region public methods
		public OtherAmounts oth {
			get {
				return _oth;
			}
			set {
				_oth = value;
			}
		}
		public LateFee2 late_fee {
			get {
				return _lateFee;
			}
			set {
				_lateFee = value;
			}
		}
		public List<Rate2> rate {
			get {
				return _rate;
			}
			set {
				_rate = value;
			}
		}
		public Inter2 inter {
			get {
				return _inter;
			}
			set {
				_inter = value;
			}
		}
		public PenaltyDetails pen {
			get {
				return _pen;
			}
			set {
				_pen = value;
			}
		}
		public List<Error> errors {
			get {
				return _errors;
			}
			set {
				_errors = value;
			}
		}
	#endregion
	}
#endregion
#region Class Error
	/// <summary>
	/// One error entry with attribute, message and code strings. All three may be null, since the
	/// constructor sets none of them.
	/// </summary>
	public class Error
	{
	#region private variables
		private string _errAttr;
		private string _errMsg;
		private string _errCd;
	#endregion
		
	#region constructors	
		public Error() {
		}
	#endregion
	
	#region public methods
		/// <summary>
		/// err_attr is a plain string. Nothing here checks that it matches a property name of the
		/// table that holds the error.
		/// </summary>
		public string err_attr {
			get {
				return _errAttr;
			}
			set {
				_errAttr = value;
			}
		}
		public string err_msg {
			get {
				return _errMsg;
			}
			set {
				_errMsg = value;
			}
		}
		public string err_cd {
			get {
				return _errCd;
			}
			set {
				_errCd = value;
			}
		}
	#endregion
	}
#endregion
#region Class Table12
	/// <summary>
	/// Flat itc figures for table 12, with its own errors list. As in Table7, values are only
	/// stored and never reconciled, so unrec_itc holds whatever was assigned.
	/// </summary>
	public class Table12
	{
	#region private variables
		private double _itcClaim;
		private double _itcAvail;
		private double _itcBookCurr;
		private double _unrecItc;
		private double _itcAvailAudited;
		private double _itcBookEarl;	
		private List<Error> _errors;	
	#endregion
		
	#region constructors	
		public Table12() {
		}
	#endregion
	
	#region public methods
		public double itc_claim {
			get {
				return _itcClaim;
			}
			set {
				_itcClaim = value;
			}
		}
		public double itc_avail {
			get {
				return _itcAvail;
			}
			set {
				_itcAvail = value;
			}
		}
		public double itc_book_curr {
			get {
				return _itcBookCurr;
			}
			set {
				_itcBookCurr = value;
			}
		}
		public double unrec_itc {
			get {
				return _unrecItc;
			}
			set {
				_unrecItc = value;
			}
		}
		public double itc_avail_audited {
			get {
				return _itcAvailAudited;
			}
			set {
				_itcAvailAudited = value;
			}
		}
		public double itc_book_earl {
			get {
				return _itcBookEarl;
			}
			set {
				_itcBookEarl = value;
			}
		}
		public List<Error> errors {
			get {
				return _errors;
			}
			set {
				_errors = value;
			}
		}
	#endregion
	}
#endregion
}
