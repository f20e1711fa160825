/*
 * Describes one row of GSTR9_Table18.items with the same members as GSTR9_Item, including
 * error_msg, but with qty declared right after uqc. Only hsn_sc sets an explicit TypeJSON of
 * String. Each property passes through to its backing field with no checks. Text fields start as
 * null and numbers as 0, and the tax amounts are never derived from txval or rt.
 */
using System;
using JsonFormatterPlus;
using System.Runtime.Serialization;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Item2
    {
        string _hsn_sc;
        string _uqc;
        double _qty;
        string _desc;
        string _isconcesstional;
        double _txval;
        double _rt;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        string _error_msg;
        public GSTR9_Item2() { 

        }
       /// <summary>
       /// Only this property passes TypeJSON String; the other string members rely on FormatMe
       /// without it. The maxlength "8" is not enforced by the setter.
       /// </summary>
       [FormatMe(label="hsn_sc",TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, maxlength = "8"), DataMember(Name = "hsn_sc")]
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
/// <summary>
/// qty is placed before desc here, unlike GSTR9_Item, so member order differs between the two row
/// types.
/// </summary>
[FormatMe(label="qty", maxlength = "15", isdecimal = true), DataMember(Name = "qty")]
       public double qty
        {
          get { return _qty; }
          set { _qty = value; }
        }
[FormatMe(label="desc", maxlength = "500"), DataMember(Name = "desc")]
       public string desc
        {
          get { return _desc; }
          set { _desc = value; }
        }
[FormatMe(label="isconcesstional", DataTypeItem = "Dropdown"), DataMember(Name = "isconcesstional")]
       public string isconcesstional
        {
          get { return _isconcesstional; }
          set { _isconcesstional = value; }
        }
[FormatMe(label="txval", maxlength = "15", isdecimal = true), DataMember(Name = "txval")]
       public double txval
        {
          get { return _txval; }
          set { _txval = value; }
        }
/// <summary>
/// rt and the four amounts below are independent doubles; any link between them must be kept by the
/// caller.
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
/// Excluded from data-contract serialization by IgnoreDataMember but still labelled for the
/// formatter, with a maxlength of "150".
/// </summary>
[FormatMe(label="error_msg", maxlength = "150"), IgnoreDataMember]
       public string error_msg
        {
          get { return _error_msg; }
          set { _error_msg = value; }
        }
    }
}
