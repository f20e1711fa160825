/*
 * Holds the data for an additional-liability record as plain mutable objects. AddLiab carries
 * signer and membership strings, a list of TaxPay rows and one AuditAddr2 address, plus a list of
 * Error items; Error is declared in Table9.cs in the same namespace. No constructor sets anything,
 * so every string, list and nested object starts as null and every double starts at 0 until a
 * caller or a deserializer assigns it. Setters store values exactly as given, with no checks.
 */
using System.Collections.Generic;
using Newtonsoft.Json;


namespace ELDABEX.API.GSTR9C {
#region Class TaxPay
	/// <summary>
	/// One row of amounts: the four figures sgst, cgst, igst and cess, plus val and a free-text
	/// desc. Nothing here ties val to the sum of the other four, so each one holds whatever was
	/// assigned.
	/// </summary>
	public class TaxPay
	{
	#region private variables
		private double _sgst;
		private double _val;
		private double _cgst;
		private double _cess;
		private double _igst;
		private string _desc;
	#endregion
		
	#region constructors	
		public TaxPay() {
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
		public double val {
			get {
				return _val;
			}
			set {
				_val = value;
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
#region Class AuditAddr2
	public class AuditAddr2
	{
	#region private variables
		private string _bno;
		private string _road;
		private string _city;
		private string _fno;
		private string _district;
		/// <summary>
		/// Kept as an int, so a pin code is held as a number: a value written with a leading zero
		/// loses that zero, and a pin containing non-digits cannot be stored here.
		/// </summary>
		private int _pinCode;
		private string _state;
		private string _building;
	#endregion
		
	#region constructors	
		public AuditAddr2() {
		}
	#endregion
	
	#region public methods
		public string bno {
			get {
				return _bno;
			}
			set {
				_bno = value;
			}
		}
		public string road {
			get {
				return _road;
			}
			set {
				_road = value;
			}
		}
		public string city {
			get {
				return _city;
			}
			set {
				_city = value;
			}
		}
		public string fno {
			get {
				return _fno;
			}
			set {
				_fno = value;
			}
		}
		public string district {
			get {
				return _district;
			}
			set {
				_district = value;
			}
		}
		public int pin_code {
			get {
				return _pinCode;
			}
			set {
				_pinCode = value;
			}
		}
		public string state {
			get {
				return _state;
			}
			set {
				_state = value;
			}
		}
		public string building {
			get {
				return _building;
			}
			set {
				_building = value;
			}
		}
	#endregion
	}
#endregion
#region Class AddLiab
	public class AddLiab
	{
	#region private variables
		private string _date;
		/// <summary>
		/// Null until assigned, so code that walks tax_pay must handle a missing list as well as an
		/// empty one.
		/// </summary>
		private List<TaxPay> _taxPay;
		private string _memNo;
		private string _panNo;
		private string _place;
		private string _signatory;
		private AuditAddr2 _auditAddr;	
		private List<Error> _errors;	
	#endregion
		
	#region constructors	
		public AddLiab() {
		}
	#endregion
	
	#region public methods
		/// <summary>
		/// The date is kept as a raw string; no format is parsed or checked here.
		/// </summary>
		public string date {
			get {
				return _date;
			}
			set {
				_date = value;
			}
		}
		public List<TaxPay> tax_pay {
			get {
				return _taxPay;
			}
			set {
				_taxPay = value;
			}
		}
		public string mem_no {
			get {
				return _memNo;
			}
			set {
				_memNo = value;
			}
		}
		public string pan_no {
			get {
				return _panNo;
			}
			set {
				_panNo = value;
			}
		}
		public string place {
			get {
				return _place;
			}
			set {
				_place = value;
			}
		}
		public string signatory {
			get {
				return _signatory;
			}
			set {
				_signatory = value;
			}
		}
		public AuditAddr2 audit_addr {
			get {
				return _auditAddr;
			}
			set {
				_auditAddr = value;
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
