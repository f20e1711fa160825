using GSTAPIUtility.ewaybillapi.Model;

namespace EWayBill
{
    /// <summary>
    /// One vehicle change (cls_EwayBillJson.UpdateVehicleNo): the vehicle request of the e-way bill
    /// API, plus the vehicle type that the JSON carries.
    /// </summary>
    public class UpdateEwayBillVehicleNo : EWAY_VehicleRequestData
    {
        public string VehicleType { get; set; }
    }
}
