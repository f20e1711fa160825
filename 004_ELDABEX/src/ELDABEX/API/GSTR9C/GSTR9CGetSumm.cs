/*
 * Defines plain mutable data holders for a summary of audited data and for its certificate
 * details. Each class keeps private backing fields behind public get/set properties and has an
 * empty parameterless constructor, so an object is built by creating an instance and then setting
 * its properties one at a time. GSTR9C_GetSumm_AuditedData sits at the top, with header strings
 * plus one reference for each table object and for add_liab. The certificate classes nest further.
 * CertTextpartb1 holds a list of GSTR9C_GetSumm_Qualification and two address objects, while
 * CertTextpartb2 holds a list of GSTR9C_GetSumm_Qualification2 and a ConductedBy that in turn
 * holds an Addr2. No class validates, copies or initialises anything, so every reference member
 * starts as null and every pin_code starts at 0.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Top-level holder that joins the header strings with the per-table objects. Because nothing
    /// is filled in by the constructor, a reader cannot tell "table absent" from "not yet set"
    /// except by a null check.
    /// </summary>
    public class GSTR9C_GetSumm_AuditedData
    {
        /// <summary>
        /// All header fields are strings, so identifiers, the period, names and flags are kept
        /// exactly as set. Nothing here trims them, checks their format, or rejects null or empty
        /// values.
        /// </summary>
        private string _gstin;
        private string _fp;
        private string _lgl_name;
        private string _trd_name;
        private string _act_name;
        /// <summary>
        /// Held as a string rather than a bool, so any text is accepted. Code that reads it must
        /// compare it against whatever values its producer writes.
        /// </summary>
        private string _isauditor;
        private string _arn;
        /// <summary>
        /// A date kept as text, with no parsing here. An invalid or differently formatted date is
        /// stored unchanged and only fails, if at all, where it is later interpreted.
        /// </summary>
        private string _arn_date;
        private string _signatoryname;
        private string _designation;
        /// <summary>
        /// There is one field for each table from 5 to 16, twelve in all, plus _add_liab. Each is
        /// an independent reference that stays null until assigned, so readers must null-check any
        /// table that a given source may leave out.
        /// </summary>
        private GSTR9C_GetSumm_Table5 _table5;
        private GSTR9C_GetSumm_Table6 _table6;
        private GSTR9C_GetSumm_Table7 _table7;
        private GSTR9C_GetSumm_Table8 _table8;
        private GSTR9C_GetSumm_Table9 _table9;
        private GSTR9C_GetSumm_Table10 _table10;
        private GSTR9C_GetSumm_Table11 _table11;
        private GSTR9C_GetSumm_Table12 _table12;
        private GSTR9C_GetSumm_Table13 _table13;
        private GSTR9C_GetSumm_Table14 _table14;
        private GSTR9C_GetSumm_Table15 _table15;
        private GSTR9C_GetSumm_Table16 _table16;
        private GSTR9C_GetSumm_AddLiab _add_liab;

        /// <summary>
        /// Leaves every field at its default, so a freshly built instance has all its strings and
        /// table references set to null.
        /// </summary>
        public GSTR9C_GetSumm_AuditedData() { }

        /// <summary>
        /// Like every property in this file, the getter returns the field and the setter overwrites
        /// it with no side effects. Setting the same value twice, or setting null, is allowed and
        /// simply replaces what was there.
        /// </summary>
        public string gstin
        {
            get
            {
                return this._gstin;
            }
            set
            {
                this._gstin = value;
            }
        }

        public string fp
        {
            get
            {
                return this._fp;
            }
            set
            {
                this._fp = value;
            }
        }

        public string lgl_name
        {
            get
            {
                return this._lgl_name;
            }
            set
            {
                this._lgl_name = value;
            }
        }

        public string trd_name
        {
            get
            {
                return this._trd_name;
            }
            set
            {
                this._trd_name = value;
            }
        }

        public string act_name
        {
            get
            {
                return this._act_name;
            }
            set
            {
                this._act_name = value;
            }
        }

        public string isauditor
        {
            get
            {
                return this._isauditor;
            }
            set
            {
                this._isauditor = value;
            }
        }

        public string arn
        {
            get
            {
                return this._arn;
            }
            set
            {
                this._arn = value;
            }
        }

        public string arn_date
        {
            get
            {
                return this._arn_date;
            }
            set
            {
                this._arn_date = value;
            }
        }

        public string signatoryname
        {
            get
            {
                return this._signatoryname;
            }
            set
            {
                this._signatoryname = value;
            }
        }

        public string designation
        {
            get
            {
                return this._designation;
            }
            set
            {
                this._designation = value;
            }
        }

        /// <summary>
        /// Assigning a table object stores the reference itself, not a copy. Later changes made
        /// through the caller's variable are visible here, and the same instance can end up shared
        /// by two parents.
        /// </summary>
        public GSTR9C_GetSumm_Table5 table5
        {
            get
            {
                return this._table5;
            }
            set
            {
                this._table5 = value;
            }
        }

        public GSTR9C_GetSumm_Table6 table6
        {
            get
            {
                return this._table6;
            }
            set
            {
                this._table6 = value;
            }
        }

        public GSTR9C_GetSumm_Table7 table7
        {
            get
            {
                return this._table7;
            }
            set
            {
                this._table7 = value;
            }
        }

        public GSTR9C_GetSumm_Table8 table8
        {
            get
            {
                return this._table8;
            }
            set
            {
                this._table8 = value;
            }
        }

        public GSTR9C_GetSumm_Table9 table9
        {
            get
            {
                return this._table9;
            }
            set
            {
                this._table9 = value;
            }
        }

        public GSTR9C_GetSumm_Table10 table10
        {
            get
            {
                return this._table10;
            }
            set
            {
                this._table10 = value;
            }
        }

        public GSTR9C_GetSumm_Table11 table11
        {
            get
            {
                return this._table11;
            }
            set
            {
                this._table11 = value;
            }
        }

        public GSTR9C_GetSumm_Table12 table12
        {
            get
            {
                return this._table12;
            }
            set
            {
                this._table12 = value;
            }
        }

        public GSTR9C_GetSumm_Table13 table13
        {
            get
            {
                return this._table13;
            }
            set
            {
                this._table13 = value;
            }
        }

        public GSTR9C_GetSumm_Table14 table14
        {
            get
            {
                return this._table14;
            }
            set
            {
                this._table14 = value;
            }
        }

        public GSTR9C_GetSumm_Table15 table15
        {
            get
            {
                return this._table15;
            }
            set
            {
                this._table15 = value;
            }
        }

        public GSTR9C_GetSumm_Table16 table16
        {
            get
            {
                return this._table16;
            }
            set
            {
                this._table16 = value;
            }
        }

        /// <summary>
        /// Kept apart from the numbered tables but handled the same way: a plain reference that is
        /// null until set.
        /// </summary>
        public GSTR9C_GetSumm_AddLiab add_liab
        {
            get
            {
                return this._add_liab;
            }
            set
            {
                this._add_liab = value;
            }
        }
    }

    /// <summary>
    /// Address holder with seven string parts and an integer pin_code. GSTR9C_GetSumm_AuditAddr2,
    /// GSTR9C_GetSumm_PrincipalAddr, GSTR9C_GetSumm_AddAddr and GSTR9C_GetSumm_Addr2 have the same
    /// members but are separate types. An instance of one cannot be assigned where another is
    /// expected, so moving data between them means copying each member by hand.
    /// </summary>
    public class GSTR9C_GetSumm_Addr
    {
        /// <summary>
        /// The address parts are free strings. Any of them may be null or empty, and nothing
        /// enforces which parts are present.
        /// </summary>
        private string _bno;
        private string _fno;
        private string _building;
        private string _road;
        private string _city;
        private string _district;
        private string _state;
        /// <summary>
        /// Stored as an int, so an unset pin_code reads as 0 and cannot be told apart from an
        /// explicit 0. Leading zeros in the source text are also lost: a text value of 012345
        /// parsed into an int becomes 12345.
        /// </summary>
        private int _pin_code;

        /// <summary>
        /// Leaves the seven strings null and pin_code at 0.
        /// </summary>
        public GSTR9C_GetSumm_Addr() { }

        public string bno
        {
            get
            {
                return this._bno;
            }
            set
            {
                this._bno = value;
            }
        }

        public string fno
        {
            get
            {
                return this._fno;
            }
            set
            {
                this._fno = value;
            }
        }

        public string building
        {
            get
            {
                return this._building;
            }
            set
            {
                this._building = value;
            }
        }

        public string road
        {
            get
            {
                return this._road;
            }
            set
            {
                this._road = value;
            }
        }

        public string city
        {
            get
            {
                return this._city;
            }
            set
            {
                this._city = value;
            }
        }

        public string district
        {
            get
            {
                return this._district;
            }
            set
            {
                this._district = value;
            }
        }

        public string state
        {
            get
            {
                return this._state;
            }
            set
            {
                this._state = value;
            }
        }

        /// <summary>
        /// There is no range check, so negative numbers, or numbers with more digits than a real
        /// pin code, are stored as given, up to int.MaxValue.
        /// </summary>
        public int pin_code
        {
            get
            {
                return this._pin_code;
            }
            set
            {
                this._pin_code = value;
            }
        }
    }

    /// <summary>
    /// Same shape as GSTR9C_GetSumm_Addr but kept as its own type, so edits made to one address
    /// class do not carry over to the others.
    /// </summary>
    public class GSTR9C_GetSumm_AuditAddr2
    {
        private string _bno;
        private string _fno;
        private string _building;
        private string _road;
        private string _city;
        private string _district;
        private string _state;
        /// <summary>
        /// Same int storage as the other address types: 0 when unset, and leading zeros are not
        /// kept.
        /// </summary>
        private int _pin_code;

        public GSTR9C_GetSumm_AuditAddr2() { }

        public string bno
        {
            get
            {
                return this._bno;
            }
            set
            {
                this._bno = value;
            }
        }

        public string fno
        {
            get
            {
                return this._fno;
            }
            set
            {
                this._fno = value;
            }
        }

        public string building
        {
            get
            {
                return this._building;
            }
            set
            {
                this._building = value;
            }
        }

        public string road
        {
            get
            {
                return this._road;
            }
            set
            {
                this._road = value;
            }
        }

        public string city
        {
            get
            {
                return this._city;
            }
            set
            {
                this._city = value;
            }
        }

        public string district
        {
            get
            {
                return this._district;
            }
            set
            {
                this._district = value;
            }
        }

        public string state
        {
            get
            {
                return this._state;
            }
            set
            {
                this._state = value;
            }
        }

        public int pin_code
        {
            get
            {
                return this._pin_code;
            }
            set
            {
                this._pin_code = value;
            }
        }
    }

    /// <summary>
    /// Pairs a qual_type with a value, both free strings. A list of these objects is the
    /// qualifications member of GSTR9C_GetSumm_CertTextpartb1.
    /// </summary>
    public class GSTR9C_GetSumm_Qualification
    {
        private string _qual_type;
        private string _value;

        public GSTR9C_GetSumm_Qualification() { }

        public string qual_type
        {
            get
            {
                return this._qual_type;
            }
            set
            {
                this._qual_type = value;
            }
        }

        /// <summary>
        /// The property is itself named value, so inside its setter the keyword value (the incoming
        /// argument) and this.value (the property) are different things. The setter writes the
        /// backing field _value directly, which keeps the assignment from calling the property
        /// again.
        /// </summary>
        public string value
        {
            get
            {
                return this._value;
            }
            set
            {
                this._value = value;
            }
        }
    }

    /// <summary>
    /// The address type of principal_addr in GSTR9C_GetSumm_CertTextpartb1, with members identical
    /// to the other address classes.
    /// </summary>
    public class GSTR9C_GetSumm_PrincipalAddr
    {
        private string _bno;
        private string _fno;
        private string _building;
        private string _road;
        private string _city;
        private string _district;
        private string _state;
        /// <summary>
        /// Defaults to 0 like every pin_code here, so a missing principal pin code looks the same
        /// as a zero.
        /// </summary>
        private int _pin_code;

        public GSTR9C_GetSumm_PrincipalAddr() { }

        public string bno
        {
            get
            {
                return this._bno;
            }
            set
            {
                this._bno = value;
            }
        }

        public string fno
        {
            get
            {
                return this._fno;
            }
            set
            {
                this._fno = value;
            }
        }

        public string building
        {
            get
            {
                return this._building;
            }
            set
            {
                this._building = value;
            }
        }

        public string road
        {
            get
            {
                return this._road;
            }
            set
            {
                this._road = value;
            }
        }

        public string city
        {
            get
            {
                return this._city;
            }
            set
            {
                this._city = value;
            }
        }

        public string district
        {
            get
            {
                return this._district;
            }
            set
            {
                this._district = value;
            }
        }

        public string state
        {
            get
            {
                return this._state;
            }
            set
            {
                this._state = value;
            }
        }

        public int pin_code
        {
            get
            {
                return this._pin_code;
            }
            set
            {
                this._pin_code = value;
            }
        }
    }

    /// <summary>
    /// The address type of add_addr in GSTR9C_GetSumm_CertTextpartb1. It is distinct from the
    /// principal address type even though the members match, so the two cannot be swapped without
    /// copying field by field.
    /// </summary>
    public class GSTR9C_GetSumm_AddAddr
    {
        private string _bno;
        private string _fno;
        private string _building;
        private string _road;
        private string _city;
        private string _district;
        private string _state;
        private int _pin_code;

        public GSTR9C_GetSumm_AddAddr() { }

        public string bno
        {
            get
            {
                return this._bno;
            }
            set
            {
                this._bno = value;
            }
        }

        public string fno
        {
            get
            {
                return this._fno;
            }
            set
            {
                this._fno = value;
            }
        }

        public string building
        {
            get
            {
                return this._building;
            }
            set
            {
                this._building = value;
            }
        }

        public string road
        {
            get
            {
                return this._road;
            }
            set
            {
                this._road = value;
            }
        }

        public string city
        {
            get
            {
                return this._city;
            }
            set
            {
                this._city = value;
            }
        }

        public string district
        {
            get
            {
                return this._district;
            }
            set
            {
                this._district = value;
            }
        }

        public string state
        {
            get
            {
                return this._state;
            }
            set
            {
                this._state = value;
            }
        }

        public int pin_code
        {
            get
            {
                return this._pin_code;
            }
            set
            {
                this._pin_code = value;
            }
        }
    }

    /// <summary>
    /// Groups the first certificate part: a qualifications list, a gstin string, two address
    /// objects and two string flags. This gstin is a separate field from the one on
    /// GSTR9C_GetSumm_AuditedData, and nothing links the two. Keeping them consistent is up to
    /// whoever fills in both.
    /// </summary>
    public class GSTR9C_GetSumm_CertTextpartb1
    {
        /// <summary>
        /// Starts as null, not as an empty list. Calling Add on qualifications before a list is
        /// assigned throws a NullReferenceException, and code that iterates it must handle both
        /// null and zero items. Duplicate entries are kept as given, since List imposes no
        /// uniqueness.
        /// </summary>
        private List<GSTR9C_GetSumm_Qualification> _qualifications;
        private string _gstin;
        private GSTR9C_GetSumm_PrincipalAddr _principal_addr;
        private GSTR9C_GetSumm_AddAddr _add_addr;
        /// <summary>
        /// Both flags are strings with no fixed set of allowed values, so "yes", "Y", an empty
        /// string and null are all stored unchanged.
        /// </summary>
        private string _ishave;
        private string _isagree;

        public GSTR9C_GetSumm_CertTextpartb1() { }

        /// <summary>
        /// The getter hands out the stored List itself. Adding to or removing from the returned
        /// list changes this object's contents, with no setter call involved.
        /// </summary>
        public List<GSTR9C_GetSumm_Qualification> qualifications
        {
            get
            {
                return this._qualifications;
            }
            set
            {
                this._qualifications = value;
            }
        }

        public string gstin
        {
            get
            {
                return this._gstin;
            }
            set
            {
                this._gstin = value;
            }
        }

        /// <summary>
        /// May be null. Code that reaches through it, for example principal_addr.city, must check
        /// it first.
        /// </summary>
        public GSTR9C_GetSumm_PrincipalAddr principal_addr
        {
            get
            {
                return this._principal_addr;
            }
            set
            {
                this._principal_addr = value;
            }
        }

        public GSTR9C_GetSumm_AddAddr add_addr
        {
            get
            {
                return this._add_addr;
            }
            set
            {
                this._add_addr = value;
            }
        }

        public string ishave
        {
            get
            {
                return this._ishave;
            }
            set
            {
                this._ishave = value;
            }
        }

        public string isagree
        {
            get
            {
                return this._isagree;
            }
            set
            {
                this._isagree = value;
            }
        }
    }

    /// <summary>
    /// Same members as GSTR9C_GetSumm_Qualification but a distinct type, used by
    /// GSTR9C_GetSumm_CertTextpartb2. A list of one type therefore cannot be assigned to the other
    /// class's qualifications.
    /// </summary>
    public class GSTR9C_GetSumm_Qualification2
    {
        private string _qual_type;
        private string _value;

        public GSTR9C_GetSumm_Qualification2() { }

        public string qual_type
        {
            get
            {
                return this._qual_type;
            }
            set
            {
                this._qual_type = value;
            }
        }

        /// <summary>
        /// As in GSTR9C_GetSumm_Qualification, the setter targets _value so that the keyword value
        /// is not confused with this property.
        /// </summary>
        public string value
        {
            get
            {
                return this._value;
            }
            set
            {
                this._value = value;
            }
        }
    }

    /// <summary>
    /// The address type held by GSTR9C_GetSumm_ConductedBy.addr, with the same seven strings and
    /// integer pin_code as the other address classes.
    /// </summary>
    public class GSTR9C_GetSumm_Addr2
    {
        private string _bno;
        private string _fno;
        private string _building;
        private string _road;
        private string _city;
        private string _district;
        private string _state;
        /// <summary>
        /// An int with the same rules: 0 until set, and no leading zeros.
        /// </summary>
        private int _pin_code;

        public GSTR9C_GetSumm_Addr2() { }

        public string bno
        {
            get
            {
                return this._bno;
            }
            set
            {
                this._bno = value;
            }
        }

        public string fno
        {
            get
            {
                return this._fno;
            }
            set
            {
                this._fno = value;
            }
        }

        public string building
        {
            get
            {
                return this._building;
            }
            set
            {
                this._building = value;
            }
        }

        public string road
        {
            get
            {
                return this._road;
            }
            set
            {
                this._road = value;
            }
        }

        public string city
        {
            get
            {
                return this._city;
            }
            set
            {
                this._city = value;
            }
        }

        public string district
        {
            get
            {
                return this._district;
            }
            set
            {
                this._district = value;
            }
        }

        public string state
        {
            get
            {
                return this._state;
            }
            set
            {
                this._state = value;
            }
        }

        public int pin_code
        {
            get
            {
                return this._pin_code;
            }
            set
            {
                this._pin_code = value;
            }
        }
    }

    /// <summary>
    /// Pairs a name with an address. Reaching the pin code from a CertTextpartb2 takes
    /// conducted_by.addr.pin_code, and both conducted_by and addr may be null along the way.
    /// </summary>
    public class GSTR9C_GetSumm_ConductedBy
    {
        private string _name;
        private GSTR9C_GetSumm_Addr2 _addr;

        /// <summary>
        /// Leaves name and addr null, so a ConductedBy built without further setup has no address
        /// object to write into. Assign addr before setting any of its members.
        /// </summary>
        public GSTR9C_GetSumm_ConductedBy() { }

        public string name
        {
            get
            {
                return this._name;
            }
            set
            {
                this._name = value;
            }
        }

        public GSTR9C_GetSumm_Addr2 addr
        {
            get
            {
                return this._addr;
            }
            set
            {
                this._addr = value;
            }
        }
    }

    /// <summary>
    /// Second certificate part: its own qualifications list, the audit type and audit date as
    /// strings, and a reference to who conducted the audit. It shares no objects with
    /// GSTR9C_GetSumm_CertTextpartb1 unless a caller assigns the same instances to both.
    /// </summary>
    public class GSTR9C_GetSumm_CertTextpartb2
    {
        /// <summary>
        /// Null until assigned, with the same null-versus-empty and duplicate behaviour as the list
        /// in GSTR9C_GetSumm_CertTextpartb1. Its element type is GSTR9C_GetSumm_Qualification2, not
        /// GSTR9C_GetSumm_Qualification.
        /// </summary>
        private List<GSTR9C_GetSumm_Qualification2> _qualifications;
        /// <summary>
        /// Free text with no list of permitted audit types enforced here.
        /// </summary>
        private string _audit_typ;
        /// <summary>
        /// A date held as text with no parsing or format check, so comparing or sorting these
        /// values compares strings, not dates.
        /// </summary>
        private string _audit_date;
        private GSTR9C_GetSumm_ConductedBy _conducted_by;

        public GSTR9C_GetSumm_CertTextpartb2() { }

        public List<GSTR9C_GetSumm_Qualification2> qualifications
        {
            get
            {
                return this._qualifications;
            }
            set
            {
                this._qualifications = value;
            }
        }

        public string audit_typ
        {
            get
            {
                return this._audit_typ;
            }
            set
            {
                this._audit_typ = value;
            }
        }

        public string audit_date
        {
            get
            {
                return this._audit_date;
            }
            set
            {
                this._audit_date = value;
            }
        }

        /// <summary>
        /// Stores the reference it is given. Replacing conducted_by swaps the whole
        /// name-and-address pair at once, while changing members through the getter edits the
        /// existing object in place.
        /// </summary>
        public GSTR9C_GetSumm_ConductedBy conducted_by
        {
            get
            {
                return this._conducted_by;
            }
            set
            {
                this._conducted_by = value;
            }
        }
    }
}
