/*
 * Lets a caller holding a GST_AdvanceTaxR2_DALC built without an application object run the delete
 * and the current-month and current-year reads. Each method builds a fresh instance from the
 * application object it is given, calls the same-named method there and writes the error object
 * back. No state passes between calls, because each call uses its own instance.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_AdvanceTaxR2_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_AdvanceTaxR2_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_AdvanceTaxR2_DALC()
        {
        }

        public bool GST_AdvanceTaxR2_DALC_DeleteAdvanceTaxR2ById(GSTApplicatationClass app, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null error object is replaced, so the instance method always gets one to fill. The
            // caller receives whichever object the call left.
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = new GST_AdvanceTaxR2_DALC(app).DeleteAdvanceTaxR2ById(Id, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_AdvanceTaxR2_DALC_GetCurrentMonthData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_AdvanceTaxR2_DALC(app).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_AdvanceTaxR2_DALC_GetCurrentYearData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_AdvanceTaxR2_DALC(app).GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }
    }
}
