/*
 * Signature block used by both certificate text parts: a line0 text plus place, signatory name,
 * membership number, date and full address. The date is a plain string, so no date parsing or
 * format check happens here.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Signature_Partb1 data.
  /// </summary>
  public class GenCert_Signature_Partb1
    {
    private string _line0;
    private string _place;
    private string _nameOfTheSignatory;
    private string _membershipNo;
    private string _date;
    private string _fullAddress;

    public string line0
    {
        get { return _line0; }
        set { _line0 = value; }
    }
    public string place
    {
        get { return _place; }
        set { _place = value; }
    }
    public string nameOfTheSignatory
    {
        get { return _nameOfTheSignatory; }
        set { _nameOfTheSignatory = value; }
    }
    public string membershipNo
    {
        get { return _membershipNo; }
        set { _membershipNo = value; }
    }
    public string date
    {
        get { return _date; }
        set { _date = value; }
    }
    public string fullAddress
    {
        get { return _fullAddress; }
        set { _fullAddress = value; }
    }
  }
}
