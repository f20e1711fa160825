/*
 * Describes one item line: product name and description, hsnCode, quantity and qtyUnit,
 * taxableAmount, the cgst, sgst, igst and cess rates, and cessAdvol. Each value sits in a private
 * field behind a plain get/set property, and no amount is derived from the rates here.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_ItemList
    {
        private string _productDesc;

        public string productDesc
        {
            get { return _productDesc; }
            set { _productDesc = value; }
        }

        private double _cessRate;

        public double cessRate
        {
            get { return _cessRate; }
            set { _cessRate = value; }
        }

        private double _cgstRate;

        public double cgstRate
        {
            get { return _cgstRate; }
            set { _cgstRate = value; }
        }

        /// <summary>
        /// hsnCode is a double, so leading zeros are not kept: a code written 0401 is held as 401.
        /// </summary>
        private double _hsnCode;

        public double hsnCode
        {
            get { return _hsnCode; }
            set { _hsnCode = value; }
        }

        private double _igstRate;

        public double igstRate
        {
            get { return _igstRate; }
            set { _igstRate = value; }
        }

        private double _productId;

        public double productId
        {
            get { return _productId; }
            set { _productId = value; }
        }

        private string _productName;

        public string productName
        {
            get { return _productName; }
            set { _productName = value; }
        }

        private string _qtyUnit;

        public string qtyUnit
        {
            get { return _qtyUnit; }
            set { _qtyUnit = value; }
        }

        /// <summary>
        /// quantity and taxableAmount default to 0, and nothing here checks that the amount matches
        /// quantity or rates.
        /// </summary>
        private double _quantity;

        public double quantity
        {
            get { return _quantity; }
            set { _quantity = value; }
        }

        private double _sgstRate;

        public double sgstRate
        {
            get { return _sgstRate; }
            set { _sgstRate = value; }
        }

        private double _taxableAmount;

        public double taxableAmount
        {
            get { return _taxableAmount; }
            set { _taxableAmount = value; }
        }

        /// <summary>
        /// itemNo and productId are doubles too, so 3 and 3.0 are the same value and an unset one
        /// reads as 0.
        /// </summary>
        private double _itemNo;

        public double itemNo
        {
            get { return _itemNo; }
            set { _itemNo = value; }
        }

        private double _cessAdvol;

        public double cessAdvol
        {
            get { return _cessAdvol; }
            set { _cessAdvol = value; }
        }
    }
}
