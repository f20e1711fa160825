/*
 * Describes one row of GSTR9_Table17.items. It has text fields for hsn_sc, uqc, desc and a
 * dropdown value, then qty, txval, rt and four tax amounts as doubles, plus error_msg. Each
 * property only passes through to its backing field, so rt and the tax amounts are never worked
 * out from txval here. DataMember names match the property names for serializers that honour
 * System.Runtime.Serialization attributes.
 */
using JsonFormatterPlus;
using System.Runtime.Serialization;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Item
    {
       string _hsn_sc;
       string _uqc;
       string _desc;
       string _isconcesstional;
       double _qty;
       double _txval;
       double _rt;
       double _iamt;
       double _camt;
       double _samt;
       double _csamt;
       string _error_msg;
       public GSTR9_Item() { 

        }
   /// <summary>
   /// String fields stay null until set. The maxlength caps are given as strings ("8" here, "10"
   /// for uqc, "500" for desc), and no setter checks them.
   /// </summary>
   [FormatMe(label="hsn_sc", maxlength = "8"), DataMember(Name = "hsn_sc")]
       public string hsn_sc
        {
          get { return _hsn_sc; }
          set { _hsn_sc = value; }
        }
 [FormatMe(label="uqc", maxlength = "10"), DataMember(Name = "uqc")]
       public string uqc
        {
          get { return _uqc; }
          set { _uqc = value; }
        }
[FormatMe(label="desc", maxlength = "500"), DataMember(Name = "desc")]
       public string desc
        {
          get { return _desc; }
          set { _desc = value; }
        }
/// <summary>
/// Marked as a Dropdown item with no maxlength; the allowed choices are not defined in this class.
/// </summary>
[FormatMe(label="isconcesstional", DataTypeItem = "Dropdown"), DataMember(Name = "isconcesstional")]
       public string isconcesstional
        {
          get { return _isconcesstional; }
          set { _isconcesstional = value; }
        }
[FormatMe(label="qty", maxlength = "15", isdecimal = true), DataMember(Name = "qty")]
       public double qty
        {
          get { return _qty; }
          set { _qty = value; }
        }
      [FormatMe(label="txval", maxlength = "15", isdecimal = true), DataMember(Name = "txval")]
       public double txval
        {
          get { return _txval; }
          set { _txval = value; }
        }
    /// <summary>
    /// rt is stored on its own: setting it does not recompute iamt, camt, samt or csamt, and
    /// setting those does not change it.
    /// </summary>
    [FormatMe(label="rt", maxlength = "15", isdecimal = true), DataMember(Name = "rt")]
       public double rt
        {
          get { return _rt; }
          set { _rt = value; }
        }
    [FormatMe(label="iamt", maxlength = "15", isdecimal = true), DataMember(Name = "iamt")]
       public double iamt
        {
          get { return _iamt; }
          set { _iamt = value; }
        }
       [FormatMe(label="camt", maxlength = "15", isdecimal = true), DataMember(Name = "camt")]
       public double camt
        {
          get { return _camt; }
          set { _camt = value; }
        }
      [FormatMe(label="samt", maxlength = "15", isdecimal = true), DataMember(Name = "samt")]
       public double samt
        {
          get { return _samt; }
          set { _samt = value; }
        }
       [FormatMe(label="csamt", maxlength = "15", isdecimal = true), DataMember(Name = "csamt")]
       public double csamt
        {
          get { return _csamt; }
          set { _csamt = value; }
        }
       /// <summary>
       /// IgnoreDataMember leaves error_msg out of data-contract serialization while FormatMe still
       /// lists it. It can therefore carry a per-row message that is not among the serialized data
       /// members.
       /// </summary>
       [FormatMe(label="error_msg", maxlength = "150"), IgnoreDataMember]
       public string error_msg
        {
          get { return _error_msg; }
          set { _error_msg = value; }
        }
    }
}
