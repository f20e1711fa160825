using GSTAPIUtility.ewaybillapi.Model;

namespace EWayBill
{
    /// <summary>
    /// One e-way bill to cancel (cls_EwayBillJson.CancelEwayBill): the cancellation request of the
    /// e-way bill API, which holds ewbNo, cancelRsnCode and cancelRmrk.
    /// </summary>
    public class CancelOfEwayBill : EWAY_Cancellation_REQUEST
    {
    }
}
