/*
 * Gathers every input for generating a bill: document details, sender and receiver parties with
 * address, place, pin and state code, money totals, transport details and a list of item lines.
 * Each value sits in a private field behind a getter and setter that neither checks nor converts,
 * so callers must supply values already in the form the receiver expects. Numeric fields left
 * unassigned read 0, and strings and the list read null.
 */
using System.Collections.Generic;

namespace GSTAPIUtility.ewaybillapi.Model
{
public class Generate_EWAYBILL_REQUEST
    {
    public Generate_EWAYBILL_REQUEST()
    {
    }

    private string _supplyType;
    public string supplyType
    {
        get { return _supplyType; }
        set { _supplyType = value; }
    }

    private string _subSupplyType;
    public string subSupplyType
    {
        get { return _subSupplyType; }
        set { _subSupplyType = value; }
    }

    /// <summary>
    /// Document type, number and date are all strings, so the date is stored in whatever format it
    /// is given.
    /// </summary>
    private string _docType;
    public string docType
    {
        get { return _docType; }
        set { _docType = value; }
    }

    private string _docNo;
    public string docNo
    {
        get { return _docNo; }
        set { _docNo = value; }
    }

    private string _docDate;
    public string docDate
    {
        get { return _docDate; }
        set { _docDate = value; }
    }

    /// <summary>
    /// The sender block runs from here through the state code; the receiver block that follows
    /// repeats the same seven fields with a to prefix.
    /// </summary>
    private string _fromGstin;
    public string fromGstin
    {
        get { return _fromGstin; }
        set { _fromGstin = value; }
    }

    private string _fromTrdName;
    public string fromTrdName
    {
        get { return _fromTrdName; }
        set { _fromTrdName = value; }
    }

    private string _fromAddr1;
    public string fromAddr1
    {
        get { return _fromAddr1; }
        set { _fromAddr1 = value; }
    }

    private string _fromAddr2;
    public string fromAddr2
    {
        get { return _fromAddr2; }
        set { _fromAddr2 = value; }
    }
    private string _fromPlace;
    public string fromPlace
    {
        get { return _fromPlace; }
        set { _fromPlace = value; }
    }
    /// <summary>
    /// Pin and state codes are int here, while the transporter bill entry stores its pin and state
    /// codes as double.
    /// </summary>
    private int _fromPincode;

    public int fromPincode
    {
        get { return _fromPincode; }
        set { _fromPincode = value; }
    }
    private int _fromStateCode;

    public int fromStateCode
    {
        get { return _fromStateCode; }
        set { _fromStateCode = value; }
    }
    private string _toGstin;
    public string toGstin
    {
        get { return _toGstin; }
        set { _toGstin = value; }
    }
    private string _toTrdName;
    public string toTrdName
    {
        get { return _toTrdName; }
        set { _toTrdName = value; }
    }
    private string _toAddr1;
    public string toAddr1
    {
        get { return _toAddr1; }
        set { _toAddr1 = value; }
    }
    private string _toAddr2;
    public string toAddr2
    {
        get { return _toAddr2; }
        set { _toAddr2 = value; }
    }
    private string _toPlace;
    public string toPlace
    {
        get { return _toPlace; }
        set { _toPlace = value; }
    }

    private int _toPincode;

    public int toPincode
    {
        get { return _toPincode; }
        set { _toPincode = value; }
    }
    private int _toStateCode;

    public int toStateCode
    {
        get { return _toStateCode; }
        set { _toStateCode = value; }
    }
    /// <summary>
    /// The five amounts are independent doubles; no code here relates the tax amounts to the total,
    /// so keeping them consistent is up to the caller.
    /// </summary>
    private double _totalValue;

    public double totalValue
    {
        get { return _totalValue; }
        set { _totalValue = value; }
    }
    private double _cgstValue;

    public double cgstValue
    {
        get { return _cgstValue; }
        set { _cgstValue = value; }
    }
    private double _sgstValue;

    public double sgstValue
    {
        get { return _sgstValue; }
        set { _sgstValue = value; }
    }
    private double _igstValue;

    public double igstValue
    {
        get { return _igstValue; }
        set { _igstValue = value; }
    }

    private double _cessValue;

    public double cessValue
    {
        get { return _cessValue; }
        set { _cessValue = value; }
    }

    private string _transporterId;

    public string transporterId
    {
        get { return _transporterId; }
        set { _transporterId = value; }
    }
    private string _transporterName;

    public string transporterName
    {
        get { return _transporterName; }
        set { _transporterName = value; }
    }

    private string _transDocNo;

    public string transDocNo
    {
        get { return _transDocNo; }
        set { _transDocNo = value; }
    }

    /// <summary>
    /// The mode is kept as text, and no set of allowed values is enforced.
    /// </summary>
    private string _transMode;

    public string transMode
    {
        get { return _transMode; }
        set { _transMode = value; }
    }
    /// <summary>
    /// The distance is text rather than a number, so any numeric use needs parsing first.
    /// </summary>
    private string _transDistance;

    public string transDistance
    {
        get { return _transDistance; }
        set { _transDistance = value; }
    }

    private string _transDocDate;

    public string transDocDate
    {
        get { return _transDocDate; }
        set { _transDocDate = value; }
    }

    /// <summary>
    /// The vehicle number is plain text, stored as given.
    /// </summary>
    private string _vehicleNo;

    public string vehicleNo
    {
        get { return _vehicleNo; }
        set { _vehicleNo = value; }
    }

    /// <summary>
    /// This starts null since the constructor sets nothing; assign a list before adding items,
    /// because calling Add on the null default throws NullReferenceException.
    /// </summary>
    private List<ItemList_EWAYBILL_REQUEST> _itemList;

    public List<ItemList_EWAYBILL_REQUEST> itemList
    {
        get { return _itemList; }
        set { _itemList = value; }
    }

}
}
