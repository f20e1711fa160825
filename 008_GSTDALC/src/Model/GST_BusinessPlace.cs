/*
 * Exposes business-place and premise lookups, a delete-flag update and a bulk insert over the base
 * class, all in one calling shape: a WebtelException passed by reference comes back holding the
 * error object the base call used. Lookups and the flag update go through base overloads that take
 * a BrasatiaException, while the insert goes through InsertNew with the caller's WebtelException.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_BusinessPlace_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_BusinessPlace : GSTDALC.GST_BusinessPlace_DALC
    {
        public GST_BusinessPlace(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// This method has the same name and arguments as the base lookup, yet the call below binds
        /// to the base overload. A ref argument must match its parameter type exactly, and b is a
        /// BrasatiaException. If b were typed WebtelException, the call would bind to this method
        /// itself.
        /// </summary>
        public DataSet GetDataGST_BusinessPlaceById(double Id, ref WebtelException.WebtelException webexception)
        {
            // A caller's WebtelException that is not a BrasatiaException is dropped rather than
            // filled in: after the call the caller holds the new object instead.
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_BusinessPlaceById(Id, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDataGST_BusinessPlaceList(long BusinessVerticalId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_BusinessPlaceList(BusinessVerticalId, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetPremiseDataByUnitCode(string UnitCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetPremiseDataByUnitCode(UnitCode, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetUnitCode(long PremiseId, long userCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetUnitCode(PremiseId, userCode, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetUnitCode_SingleUser(long PremiseId, long userCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetUnitCode_SingleUser(PremiseId, userCode, ref b);
            webexception = b;
            return result;
        }

        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            // A null error object is replaced with a new one, so InsertNew never receives null.
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        public bool UpdateDelFlag(long BusinessPlaceId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            bool result = UpdateDelFlag(BusinessPlaceId, DelFlag, ref b);
            webexception = b;
            return result;
        }
    }
}
