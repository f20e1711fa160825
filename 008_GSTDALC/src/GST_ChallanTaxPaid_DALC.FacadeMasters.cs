/*
 * Forwards four challan tax-paid calls that arrive on an instance made with the parameterless
 * constructor. Each call builds a fresh GST_ChallanTaxPaid_DALC from the application object passed
 * in and runs the matching method on it, so no state is kept between calls. A null error object is
 * replaced by a new BrasatiaException made for that call.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_ChallanTaxPaid_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_ChallanTaxPaid_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_ChallanTaxPaid_DALC()
        {
        }

        /// <summary>
        /// The entity list goes to InsertNew as given, and the bool it returns comes back
        /// unchanged.
        /// </summary>
        public bool GST_ChallanTaxPaid_DALC_InsertGST_ChallanTaxPaid(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_ChallanTaxPaid_DALC(app).InsertNew(entities, ref e);
        }

        public bool GST_ChallanTaxPaid_DALC_DeleteGST_ChallanTaxPaid(GSTApplicatationClass app, string Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = new GST_ChallanTaxPaid_DALC(app).DeleteChallan(Id, ref e);
            // Writing e back hands the caller the object made above when it passed null, or
            // whatever object DeleteChallan left in e.
            webexception = e;
            return result;
        }

        public DataSet GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_ChallanTaxPaid_DALC(app).GetDataGST_ChallanTaxPaidList(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The id is a double here, where Delete takes a string.
        /// </summary>
        public DataSet GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidById(GSTApplicatationClass app, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_ChallanTaxPaid_DALC(app).GetDataGST_ChallanTaxPaidById(Id, ref e);
            webexception = e;
            return result;
        }
    }
}
