namespace GSTDALC
{
    /// <summary>What decides a GSTR-1 supply's state: the place of supply, or the bill-to state the sale register keeps.</summary>
    public enum int_GSTR1SupplyType
    {
        PlaceOfSupply = 0,
        BillToState = 1
    }
}
