using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_PushDataSale : EntityPChild
    {
        public string BILLTOGSTIN { get; set; }
        public string BILLTOSTATECODE { get; set; }
        public int CESSAmount { get; set; }
        public string CESSRate { get; set; }
        public int CGSTAmount { get; set; }
        public string CGSTRate { get; set; }
        public string DOCTYPE { get; set; }
        public string Description { get; set; }
        public string DocType { get; set; }
        public string ECommerCeELDABEX { get; set; }
        public string ELDABEX { get; set; }
        public string EWAYBILLDATE { get; set; }
        public string EWAYBILLNO { get; set; }
        public string GODOWNID { get; set; }
        public string GoodsOrService { get; set; }
        public string HSNCode { get; set; }
        public int IGSTAmount { get; set; }
        public string IGSTRate { get; set; }
        public string INVOICEDATE { get; set; }
        public string InvoiceDate { get; set; }
        public string InvoiceNo { get; set; }
        public string InvoiceType { get; set; }
        public string ItemCode { get; set; }
        public string ItemName { get; set; }
        public string LOCATIONCODE { get; set; }
        public string MONTH { get; set; }
        public string NetAmount { get; set; }
        public string OriginalInvoiceNo { get; set; }
        public string OriginalTransactionType { get; set; }
        public string PARTYCODE { get; set; }
        public string PARTYGSTIN { get; set; }
        public string PartyName { get; set; }
        public string PlaceOfSupply { get; set; }
        public string PortCode { get; set; }
        public int Quantity { get; set; }
        public string REFERENCEDATE { get; set; }
        public string REFERENCENO { get; set; }
        public string REMARKS { get; set; }
        public string ReverseCharge { get; set; }
        public int SGSTAmount { get; set; }
        public string SGSTRate { get; set; }
        public string SHIPTOSTATECODE { get; set; }
        public long StateCode { get; set; }
        public string SupplyType { get; set; }
        public string TRANSPORTERNAME { get; set; }
        public string TRANTYPE { get; set; }
        public decimal TaxableValue { get; set; }
        public string TransactionType { get; set; }
        public string UNITCODE { get; set; }
        public string UQC { get; set; }
        public string VEHICLENO { get; set; }
        public string billport { get; set; }
        public string cessamt { get; set; }
        public string cgstamt { get; set; }
        public string changeflag { get; set; }
        public string currencyvalue { get; set; }
        public string docissuedate { get; set; }
        public string ecomgstn { get; set; }
        public string eldabex { get; set; }
        public string elg { get; set; }
        public string ewaybills { get; set; }
        public string filename { get; set; }
        public string grossamt { get; set; }
        public string hsn { get; set; }
        public string igstamt { get; set; }
        public string invoicedate { get; set; }
        public string invoiceno { get; set; }
        public string invoicetype { get; set; }
        public string lrdate { get; set; }
        public string lrnumber { get; set; }
        public string othercharge { get; set; }
        public string partycode { get; set; }
        public string portcode { get; set; }
        public string rateofcgst { get; set; }
        public string rateofigst { get; set; }
        public string rateofsgst { get; set; }
        public string rcm { get; set; }
        public string reserved { get; set; }
        public string reversecharge { get; set; }
        public string salestype { get; set; }
        public string sbdocdate { get; set; }
        public string sbdocnum { get; set; }
        public string sez { get; set; }
        public string sgstamt { get; set; }
        public string shippingbilldate { get; set; }
        public string shippingbillno { get; set; }
        public string shippingportcode { get; set; }
        public string statecode { get; set; }
        public string taxableamount { get; set; }
        public string taxbefdisc { get; set; }
        public string termsofdelivery { get; set; }
        public string totalquantity { get; set; }
        public string transporterid { get; set; }
        public string transportername { get; set; }
        public string unit { get; set; }
    }
}
