/*
 * Drives the e-way bill clients end to end against a running server. Each test signs in through
 * AuthClient, then generates bills from JSON built by cls_EwayBillJson. It follows those bills
 * through reads, vehicle updates, cancellation, consolidation, listings and rejection, checking
 * the status codes and data the server returns. Document numbers are stamped with clock ticks, so
 * repeated runs against the same server do not collide with bills from earlier runs.
 */
using System;
using System.Collections.Generic;
using System.Data;
using EWayBill;
using GSTAPIUtility.ewaybillapi.Clients;
using GSTAPIUtility.ewaybillapi.Model;
using Newtonsoft.Json;
using Xunit;

namespace ELDABEX.Tests
{
    /// <summary>
    /// The e-way bill jobs through 004's clients, with bills built by 009, against stubs/ewaybill (started by
    /// .ci/services) as this project's app.config points them (TestSettings: the runner reads its own
    /// configuration, not this assembly's).
    /// </summary>
    public class EwayBillApiTests
    {
        /// <summary>
        /// The supplier generates every bill. The recipient is the bill's toGstin, and the
        /// transporter is expected to find the bill among those assigned to it.
        /// </summary>
        const string Supplier = "29AAACB1234C1Z5", Recipient = "27AAACD5678E1Z2", Transporter = "29AAACT1111F1Z1";

        public EwayBillApiTests()
        {
            // xUnit makes a new instance for each test, so settings are loaded before every test.
            TestSettings.Load();
        }

        static AuthClient SignIn(string gstin, string password = "secret-1")
        {
            // The user name is "user" plus ten characters of the GSTIN taken from index 2; for
            // 29AAACB1234C1Z5 that gives userAAACB1234C.
            var auth = new AuthClient("user" + gstin.Substring(2, 10), password, gstin);
            long sent, received;
            // The byte counts are discarded. Sign-in success shows only in the client's own state
            // (IsLogin, Sek), so callers must check that state.
            auth.ACCESSTOKEN("login", out sent, out received);
            return auth;
        }

        /// <summary>009's JSON of two bills for documents no earlier run used.</summary>
        static List<Tuple<int, string, string>> TwoBills()
        {
            DataSet ds = EwayBillJsonTests.OneBill();
            DataTable masters = ds.Tables[0];
            // Adding the first row's ItemArray copies every column, Id included. The copy is then
            // given Id 8, and both rows get a docNo of "A" or "B" plus the current ticks.
            masters.Rows.Add(masters.Rows[0].ItemArray);
            masters.Rows[1]["Id"] = 8;
            masters.Rows[0]["docNo"] = "A" + DateTime.Now.Ticks;
            masters.Rows[1]["docNo"] = "B" + DateTime.Now.Ticks;
            return new cls_EwayBillJson().GenJson_ewaybill_List(ds);
        }

        static string VehicleJson(long ewbNo)
        {
            var change = new UpdateEwayBillVehicleNo { EwbNo = ewbNo, VehicleNo = "KA05CD6789", FromPlace = "Bengaluru",
                FromState = 29, TransMode = "1", ReasonCode = "1", ReasonRem = "Breakdown" };
            // UpdateVehicleNo returns one JSON string per change in the list, so the single change
            // is item [0].
            return new cls_EwayBillJson().UpdateVehicleNo(new List<UpdateEwayBillVehicleNo> { change })[0];
        }

        [Fact]
        public void Bills_are_generated_refused_again_read_moved_cancelled_and_consolidated()
        {
            AuthClient auth = SignIn(Supplier);
            AuthClient wrong = SignIn(Supplier, "not-the-password");
            // A wrong password leaves IsLogin at 0. The right one gives 1 and a 32-character Sek.
            Assert.Equal(0, wrong.IsLogin);
            Assert.Equal(1, auth.IsLogin);
            Assert.Equal(32, auth.Sek.Length);

            var bills = TwoBills();
            var generation = new BillGeneration_Client(auth, Supplier);
            Generate_EWAYBILL_RESPONSE first = generation.EwaybillGeneration(bills[0].Item3, "gen1").ResObj;
            Generate_EWAYBILL_RESPONSE second = generation.EwaybillGeneration(bills[1].Item3, "gen2").ResObj;
            var repeat = generation.EwaybillGeneration(bills[0].Item3, "gen3");
            Assert.Equal("1", first.status);
            Assert.Equal("1", second.status);
            Assert.NotEqual(first.ewayBillNo, second.ewayBillNo);
            // Generating the same document a second time is refused with StatusCd "0", and the
            // error text starts with the bill number already issued, as "<ewayBillNo> : ".
            Assert.Equal("0", repeat.StatusCd);
            Assert.Contains(first.ewayBillNo + " : ", repeat.ResObj.errorDesc);

            var reader = new EWAYBILLDETAILS_CLIENT(auth, Supplier);
            EWAY_GETDETAILS read = reader.GET_EWAYBILL_DETAILS(first.ewayBillNo.ToString(), "get").ResultData;
            // docNo is read back from the generated JSON because TwoBills stamped it with ticks,
            // so it cannot be a constant.
            Assert.Equal((string)Newtonsoft.Json.Linq.JObject.Parse(bills[0].Item3)["docNo"], read.docNo);
            Assert.Equal("ACT", read.status);
            Assert.Equal(Recipient, read.toGstin);
            Assert.Equal(4, read.noValidDays);

            var vehicle = new VEHICLENUMBERUPDATION_CLIENT(auth, Supplier);
            Assert.Equal("1", vehicle.VEHICLE_NUMBER_UPDATION(VehicleJson(first.ewayBillNo), "veh").ResultData._Status);
            // The test expects the first entry of the vehicle list to carry the new number after
            // the update.
            Assert.Equal("KA05CD6789", reader.GET_EWAYBILL_DETAILS(first.ewayBillNo.ToString(), "get").ResultData.VehiclListDetails[0].vehicleNo);

            var cancel = new CancelOfEwayBill { ewbNo = first.ewayBillNo, cancelRsnCode = 2, cancelRmrk = "Order cancelled" };
            string cancelJson = new cls_EwayBillJson().CancelEwayBill(new List<CancelOfEwayBill> { cancel })[0];
            var cancelled = new BILLCANCELLATION_CLIENT(auth, Supplier).BILLCANCELLATION(cancelJson, "can");
            Assert.Equal("1", cancelled.StatusCd);
            Assert.Equal(first.ewayBillNo.ToString(), cancelled.ResObj.ewayBillNo);
            // Once cancelled, the bill refuses a vehicle update with _Status "0" and error code
            // "2004".
            EWAY_VehicleResponseData refused = vehicle.VEHICLE_NUMBER_UPDATION(VehicleJson(first.ewayBillNo), "veh").ResultData;
            Assert.Equal("0", refused._Status);
            Assert.Equal("2004", refused._errorcodes);

            // The trip sheet holds only the second bill, because the first was cancelled above.
            var trip = new CONS_EBILLGEN_REQUEST { fromPlace = "Bengaluru", fromState = "29", vehicleNo = "KA01AB9999",
                transMode = "1", tripSheetEwbBills = new List<TripSheetEwbBill> { new TripSheetEwbBill { ewbNo = second.ewayBillNo } } };
            var consolidated = new CONSOLIDATEDBILLGENERATION_CLIENT(auth, Supplier)
                .CONSOLIDATEDbillGeneration(JsonConvert.SerializeObject(trip), "cons");
            Assert.Equal("1", consolidated.StatusCode);
            EWAY_GETCONSOLIDATEDBILL sheet = new GETCONSOLIDATEDBILL_CLIENT(auth, Supplier)
                .GET_CONSOLIDATEDBILLDetails(consolidated.ResponseData.cEwbNo, "trip").ResultData;
            Assert.Equal("KA01AB9999", sheet.vehicleNo);
            // Assert.Single also requires the sheet to hold exactly one bill. Its ewbNo is
            // converted to long before it is compared.
            Assert.Equal(second.ewayBillNo, Convert.ToInt64(Assert.Single(sheet.tripSheetEwbBills).ewbNo));
        }

        [Fact]
        public void A_sign_in_the_server_answers_with_404_reports_failure()
        {
            // Pointing path at an address the server does not serve makes ACCESSTOKEN return
            // HttpStatusCode 404 and Status "0" rather than throw.
            var auth = new AuthClient("user" + Supplier.Substring(2, 10), "secret-1", Supplier) { path = "ewayapi/v1.0/nosuch" };
            long sent, received;
            var result = auth.ACCESSTOKEN("login", out sent, out received);
            Assert.Equal(404, result.HttpStatusCode);
            Assert.Equal("0", result.Status);
        }

        [Fact]
        public void The_days_bills_are_listed_to_the_transporter_and_the_recipient_who_rejects_one()
        {
            AuthClient supplier = SignIn(Supplier), transporter = SignIn(Transporter), recipient = SignIn(Recipient);
            long ewbNo = new BillGeneration_Client(supplier, Supplier).EwaybillGeneration(TwoBills()[0].Item3, "gen").ResObj.ewayBillNo;
            // The listing clients take the date as dd/MM/yyyy. The bill was generated just now, so
            // it should appear in today's lists.
            string today = DateTime.Now.ToString("dd/MM/yyyy");

            var assigned = new BILL_ASSIGNED_FOR_TRANSPORTER_CLIENT(transporter, Transporter).GetBillsForTransporter(today, "list1");
            var bySupplier = new BILLASSIGNEDBYGSTIN_CLIENT(transporter, Transporter).GET_BILLASSIGNEDBYGSTIN(today, "list2", Supplier);
            var byOthers = new BILLSBYOTHERPARTIES_CLIENT(recipient, Recipient).GET_BILLSBYOTHERPARTIES(today, "list3");
            // The transporter finds the bill both in its assigned list and in the list assigned by
            // the supplier, with delivery state 27 matching the recipient's GSTIN prefix. The
            // recipient finds it among bills by other parties, while the supplier who generated it
            // does not.
            Assert.Contains(assigned.ResponseData.List_Coll, b => b.ewbNo == ewbNo && b.genGstin == Supplier);
            Assert.Contains(bySupplier.ResObj.List_Coll, b => b.ewbNo == ewbNo && b.delStateCode == 27);
            Assert.Contains(byOthers.ResponseData.List_Coll, b => b.ewbNo == ewbNo);
            Assert.DoesNotContain(new BILLSBYOTHERPARTIES_CLIENT(supplier, Supplier).GET_BILLSBYOTHERPARTIES(today, "list4")
                .ResponseData.List_Coll, b => b.ewbNo == ewbNo);

            var rejection = new BILLREJECT_CLIENT(recipient, Recipient);
            string json = JsonConvert.SerializeObject(new EWAY_REJECTBILL_REQUEST { ewbNo = ewbNo.ToString() });
            // The first rejection returns the bill number. A second rejection of the same bill
            // gives StatusCd "0".
            Assert.Equal(ewbNo, rejection.BILLREJECT_REQUEST(json, "rej").ResObj.ewayBillNo);
            Assert.Equal("0", rejection.BILLREJECT_REQUEST(json, "rej").StatusCd);
        }
    }
}
