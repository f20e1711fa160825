using System.Collections.Generic;
using GSTEntity;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC
    {
        /// <summary>
        /// The invoice-issued staging rows the client sends back after its checks
        /// (GST_StagingErrorlist_BLL.UpdateStagingDataForInvoiceIssued, GST_PushInvoiceDetailMaster
        /// rows): each is saved in its own table by its script type (BaseDALC.UpdateNew, one
        /// transaction), as the staged invoices issued carry no error columns of their own.
        /// </summary>
        public bool DALC_updatestagingdataforInvoiceIssued(string FormType, ref BrasatiaException.BrasatiaException webex, List<EntityPChild> objEntity)
        {
            if (webex == null)
                webex = new BrasatiaException.BrasatiaException();
            WebtelException.WebtelException error = webex;
            bool status = UpdateNew(objEntity, ref error);
            DalcLog.Info(webex, "DALC_updatestagingdataforInvoiceIssued " + FormType + (status ? ": saved" : ": failed"));
            return status;
        }
    }
}
