/*
 * Describes one goods line of an e-way bill request: product name and description, HSN code,
 * quantity and unit, the CGST, SGST, IGST and cess rates, a cess amount and the taxable amount.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public class ItemList_EWAYBILL_REQUEST
    {
       /// <summary>
       /// Several properties differ from their fields: qtyUnit, cessRate, cessAdvol and
       /// taxableAmount. Json.NET reads the properties, so those names are what it writes.
       /// </summary>
       string _productName;
       string _productDesc;
       string _hsnCode;
       /// <summary>
       /// The numeric members are doubles that default to 0. With default Json.NET settings an
       /// unset rate or amount is written as 0, not left out.
       /// </summary>
       double _quantity;
       string _qty_unit;
       double _cgstRate;
       double _sgstRate;
       double _igstRate;
       double _cesRate;
       double _cesAdvlo;
       double _taxableAmt;
        public ItemList_EWAYBILL_REQUEST() { }

        public string productName { get { return _productName; } set { _productName = value; } }
        public string productDesc { get { return _productDesc; } set { _productDesc = value; } }
        public string hsnCode { get { return _hsnCode; } set { _hsnCode = value; } }
        public double quantity { get { return _quantity; } set { _quantity = value; } }
        public string qtyUnit { get { return _qty_unit; } set { _qty_unit = value; } }
        public double cgstRate { get { return _cgstRate; } set { _cgstRate = value; } }
        public double sgstRate { get { return _sgstRate; } set { _sgstRate = value; } }
        public double igstRate { get { return _igstRate; } set { _igstRate = value; } }
        public double cessRate { get { return _cesRate; } set { _cesRate = value; } }
        public double cessAdvol { get { return _cesAdvlo; } set { _cesAdvlo = value; } }
        public double taxableAmount { get { return _taxableAmt; } set { _taxableAmt = value; } }
    }
}
