/*
 * Lets callers pass the application object first and reach GST_NilData_DALC's own methods on this
 * same instance, with the error object written back afterward. Each method turns a null
 * webexception into a new BrasatiaException and calls the inner method with it. It then copies e
 * back to webexception when e is still a BrasatiaException.
 */
using System.Collections.Generic;
using System.Data;
using System;
using WebtelException;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class GST_NilData_DALC
    {
        public DataSet GetCurrentMonthData(GSTApplicatationClass connection, Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            // If the caller passed null, e is the new BrasatiaException and webexception now
            // refers to it. If the inner call set e to a WebtelException that is not a
            // BrasatiaException, webexception keeps its earlier value.
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        public DataSet GetNilDataForGSTR1Report(GSTApplicatationClass connection, Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, Int32 MonthIdL, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            // MonthIdL passes through as a separate argument after MonthId, in that order.
            DataSet result = GetNilDataForGSTR1Report(AssesseeId, PremiseId, Fyear, MonthId, MonthIdL, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        /// <summary>Saves the entity list in one transaction (BaseDALC.InsertNew).</summary>
        public bool Insert(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
