/*
 * Forwards e-way bill, transporter and credential calls to this instance's own methods. The
 * leading application object is a parameter only of these wrappers; the methods they call run on
 * this instance as built. Every wrapper follows one pattern: a null error object becomes a new
 * BrasatiaException and the work runs with it as e. Afterwards e is written back to the caller if
 * it is still a BrasatiaException; otherwise the caller's reference is left as it was. Most
 * wrappers share a name with the method they call, and the extra leading argument is what picks
 * the wrapper overload.
 */
using GSTUtility;
using MySql.Data.MySqlClient;
using RegistrationCommn;
using System.Collections.Generic;
using System.Data;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class GST_EwayBillBulkMaster_DALC
    {
        /// <summary>
        /// Worked case: a caller passing null gets back the BrasatiaException made here. If the
        /// call left an error of another WebtelException type in e, the caller's null stays.
        /// </summary>
        public DataSet GetTransporterNameAndID(GSTApplicatationClass connection, long AssesseeId, long PremsieId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            // Without the application argument this resolves to the instance's own overload, not
            // back to this wrapper.
            DataSet result = GetTransporterNameAndID(AssesseeId, PremsieId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        /// <summary>
        /// transporterID is a string, passed as given after the two ids.
        /// </summary>
        public DataSet GetTransporterVehicleNo(GSTApplicatationClass connection, long AssesseeId, long PremsieId, string transporterID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetTransporterVehicleNo(AssesseeId, PremsieId, transporterID, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        /// <summary>
        /// The name differs from the callee: this runs GetCurrentMonthData with the financial year
        /// and month.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_GetCurrentMonthData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// startDate and endDate are optional and reach GetDataToGenerate after the error object,
        /// the order its signature sets. When omitted, both go through as their defaults.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_DALC_GetDataToGenerate(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, string startDate = "", string endDate = "")
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataToGenerate(AssesseeId, PremiseId, Fyear, MonthId, ref e, startDate, endDate);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// Takes only the premise id and runs GetBusinessPlaceById.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_DALC_GetBusinessPlace(GSTApplicatationClass connection, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetBusinessPlaceById(PremiseId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// Forwards the same four filters as the current-month read, here to
        /// GetInvNo_EWayBillMaster.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_DALC_GetInvNo_EWayBillMaster(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetInvNo_EWayBillMaster(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// Forwards all nine filters in order. FromDate and ToDate are ints, and PremiseStCode and
        /// RecordType are strings; none of them is checked here.
        /// </summary>
        public DataSet GST_GetDataEWayBill(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, long PartyId, string PremiseStCode, string RecordType, int FromDate, int ToDate, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataEWayBill(AssesseeId, PremiseId, Fyear, MonthId, PartyId, PremiseStCode, RecordType, FromDate, ToDate, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// Reads by the long ID through the instance overload of the same name.
        /// </summary>
        public DataSet GetDataByID(GSTApplicatationClass connection, long ID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataByID(ID, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        public DataSet CheckUseridAndPasswordOFEwayBill(GSTApplicatationClass connection, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = CheckUseridAndPasswordOFEwayBill(AssesseeId, PremiseId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// EwayBillNo and EwayBillDate go through as strings, with the record id last before the
        /// error object.
        /// </summary>
        public bool UpdateEwayBiilNoAndDate(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, string EwayBillNo, string EwayBillDate, long id, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = UpdateEwayBiilNoAndDate(AssesseeId, PremiseId, Fyear, MonthId, EwayBillNo, EwayBillDate, id, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// The argument order differs from the other wrappers: user name and password come before
        /// the two ids, matching the callee.
        /// </summary>
        public bool UpdateEwayuserNameAndPassword(GSTApplicatationClass connection, string UserName, string UserPassword, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = UpdateEwayuserNameAndPassword(UserName, UserPassword, AssesseeId, PremiseId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// Deletes by the invoice id as a string, unlike the long ids the reads take.
        /// </summary>
        public bool DeleteewaybillByInvoiceId(GSTApplicatationClass connection, string InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = DeleteewaybillByInvoiceId(InvoiceId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// ApiCode is forwarded after the two ids, as the callee orders them.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayAPI(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int ApiCode, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = CheckUseridAndPasswordOFEwayAPI(AssesseeId, PremiseId, ApiCode, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        public DataSet Getgst_ewaybillconsmaster(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = Getgst_ewaybillconsmaster(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// Insertgst runs InsertNew on the whole entity list, and the bool it returns is passed
        /// back unchanged.
        /// </summary>
        public bool Insertgst(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        /// <summary>
        /// Update runs UpdateNew, not another method named Update, so this call does not recurse
        /// into itself.
        /// </summary>
        public bool Update(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = UpdateNew(entities, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
