using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Windows.Forms;
using Globals = GSTUtility.Library.Globals;
using TBUtility.Tally;
using Xunit;

namespace TBUtility.Tests
{
    /// <summary>
    /// The Tally stand-in (stubs/tally/server.py on 127.0.0.1:9000 with its data in
    /// stubs/tally/data.json): started here when nothing listens there, as .ci/services does.
    /// </summary>
    public class TallyStandIn : IDisposable
    {
        public const string Port = "9000";
        /// <summary>
        /// Stays null when a server was already listening, so Dispose never kills a process it did
        /// not start.
        /// </summary>
        private readonly Process started;

        public TallyStandIn()
        {
            if (Listening())
            {
                return;
            }
            // CodeBase is a file URI, so it is turned into a local path. The script is then found
            // by walking up from the test assembly's folder.
            string here = Path.GetDirectoryName(new Uri(typeof(TallyStandIn).Assembly.CodeBase).LocalPath);
            string server = Path.GetFullPath(Path.Combine(here, "..", "..", "..", "..", "stubs", "tally", "server.py"));
            // The script path is quoted so spaces in it survive; the port goes in as its argument.
            started = Process.Start(new ProcessStartInfo("python3", "\"" + server + "\" " + Port) { UseShellExecute = false });
            // Polls up to 100 times at 100 ms, about 10 seconds. If the server never answers, the
            // constructor returns anyway and the tests fail when they connect.
            for (int i = 0; i < 100 && !Listening(); i++)
            {
                System.Threading.Thread.Sleep(100);
            }
        }

        private static bool Listening()
        {
            try
            {
                // Answering a TCP connect is the only sign of readiness; the client is closed at
                // once.
                using (new TcpClient("127.0.0.1", int.Parse(Port)))
                {
                    return true;
                }
            }
            catch (SocketException)
            {
                return false;
            }
        }

        public void Dispose()
        {
            // Process.Kill throws on a process that has already exited, hence the HasExited check.
            if (started != null && !started.HasExited)
            {
                started.Kill();
            }
        }
    }

    /// <summary>
    /// 006's Tally jobs whose requests the source holds, against the Tally stand-in. Each starts
    /// as a user does: the Tally settings form saved with the stand-in's server and port, opened
    /// again to read them back, then the read or import with those settings. The messages the form
    /// and the requests show are closed as they open. Windows Forms: run under xvfb-run.
    /// </summary>
    public class TallyStandInTests : IClassFixture<TallyStandIn>, IDisposable
    {
        /// <summary>
        /// A fresh GUID folder per test instance keeps one test's saved settings from reaching
        /// another.
        /// </summary>
        private readonly string folder = Path.Combine(Path.GetTempPath(), "tally-settings-" + Guid.NewGuid().ToString("N"));

        public TallyStandInTests()
        {
            // Idle also fires inside the modal loops of ShowDialog and message boxes, so messages
            // opened during a test get closed.
            Application.Idle += CloseMessages;
        }

        public void Dispose()
        {
            Application.Idle -= CloseMessages;
            Directory.Delete(folder, true);
        }

        private static void CloseMessages(object sender, EventArgs e)
        {
            // ToList takes a copy first because closing forms changes Application.OpenForms while
            // it is being enumerated.
            foreach (Form message in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
            {
                // BeginInvoke runs Close after this handler returns, on the form's own thread.
                message.BeginInvoke(new MethodInvoker(message.Close));
            }
        }

        private static Control Find(Form form, string name)
        {
            // Searches all nested controls; a missing name throws IndexOutOfRangeException on [0].
            return form.Controls.Find(name, true)[0];
        }

        /// <summary>The Tally class made with the port, server and TDL path that the settings form saved and shows again.</summary>
        private T Connect<T>(Func<string, string, string, T> make)
        {
            // The TDL directory and a file named after it with ".TDL" appended are created so the
            // path typed into the form points at something on disk.
            string tdl = Path.Combine(folder, "tdl");
            Directory.CreateDirectory(tdl);
            File.WriteAllText(tdl + ".TDL", "");
            using (frm_TallyConfiguration form = new frm_TallyConfiguration())
            {
                form.SendOption(folder, "TallyConfig.xml");
                // Declared as null first so the lambda can unsubscribe itself by name.
                EventHandler fill = null;
                fill = (sender, e) =>
                {
                    // Idle can fire before the dialog is on screen; filling waits until it is
                    // visible and then runs only once.
                    if (!form.Visible)
                    {
                        return;
                    }
                    Application.Idle -= fill;
                    Find(form, "txtTallyServer").Text = "127.0.0.1";
                    Find(form, "txtPortNumber").Text = TallyStandIn.Port;
                    Find(form, "txtTDLPath").Text = tdl;
                    ((Button)Find(form, "saveButton")).PerformClick();
                };
                Application.Idle += fill;
                // The dialog returns OK only if the save click closes it that way, so a failed
                // save fails the test here.
                Assert.Equal(DialogResult.OK, form.ShowDialog());
            }
            using (frm_TallyConfiguration form = new frm_TallyConfiguration())
            {
                // This second form must read back what the first one saved to TallyConfig.xml in
                // the same folder.
                form.SendOption(folder, "TallyConfig.xml", "", "");
                // Showing the form makes its field values come from the saved settings, not from
                // the test.
                form.Show();
                // The factory takes port, server and TDL path in that order, the order the Tally
                // class constructors take them.
                T tally = make(Find(form, "txtPortNumber").Text, Find(form, "txtTallyServer").Text, Find(form, "txtTDLPath").Text);
                form.Close();
                return tally;
            }
        }

        [Fact]
        public void CompanyName_IsTheCompanyOpenInTally()
        {
            Assert.Equal("Sunrise Traders Pvt Ltd", Connect((port, server, path) => new TallyBase(port, server, path)).GetCompanyName());
        }

        [Fact]
        public void NoteImport_TakesTheNotesOfTheVoucherTypesInThePeriod_WithTheirLinesAndTax()
        {
            // Only notes of these voucher types dated within April 2024 are expected.
            var notes = Connect((port, server, path) => new DebitCreditNote(port, server, path))
                .GetDebitCreditNoteList(new DateTime(2024, 4, 1), new DateTime(2024, 4, 30), new List<string> { "Credit Note", "Debit Note" });

            // CN-2 is dated 30 March.
            Assert.Equal(new[] { "CN-1", "DN-1" }, notes.Select(n => n.DebitCreditNoteMaster.DebitCreditNoteNumber));
            var credit = notes[0].DebitCreditNoteMaster;
            Assert.Equal("Kiran Stores", credit.PartyName);
            Assert.Equal("27AAFPK4321M1Z2", credit.ELDABEX);
            Assert.Equal("INV-90", credit.OriginalInvoiceNumber);
            Assert.Equal("Customer", credit.PartyType);
            // The credit note to a customer has type 1; the debit note to a vendor, checked below,
            // has type 2.
            Assert.Equal((short)1, credit.NoteType);
            var lines = notes[0].DebitCreditNoteItemDetail;
            Assert.Equal(new[] { "7214", "Freight Outward" }, lines.Select(l => l.HSNNo));
            // CGST and SGST of 450 each on 5000 are 9% each; IGST is zero for this intrastate
            // line.
            Assert.Equal(new[] { 5000m, 450m, 450m, 0m }, new[] { lines[0].TaxAmount.TaxableValue, lines[0].TaxAmount.CGST, lines[0].TaxAmount.SGST, lines[0].TaxAmount.IGST });
            // The second line's HSNNo holds the ledger name "Freight Outward" rather than a code.
            Assert.Equal(18m, lines[1].TaxAmount.SGST);
            // The supplier is in another state: integrated tax.
            Assert.Equal("Vendor", notes[1].DebitCreditNoteMaster.PartyType);
            Assert.Equal((short)2, notes[1].DebitCreditNoteMaster.NoteType);
            Assert.Equal(new[] { 0m, 432m }, new[] { notes[1].DebitCreditNoteItemDetail[0].TaxAmount.CGST, notes[1].DebitCreditNoteItemDetail[0].TaxAmount.IGST });
        }

        [Fact]
        public void AdvanceImport_TakesTheAdvanceReceiptsOfThePeriod_EachWithItsOwnTax()
        {
            var registers = Connect((port, server, path) => new AdvanceRecieved(port, server, path))
                .GetAdvanceSaleRegistList(new DateTime(2024, 4, 1), new DateTime(2024, 4, 30));

            // AR-3 is dated 2 May; RC-7 is no advance.
            Assert.Equal(new[] { "AR-1", "AR-2" }, registers.Select(r => r.ownerInvoice.invoiceNumber));
            // Dates come back as dd-MM-yyyy strings.
            Assert.Equal("05-04-2024", registers[0].ownerInvoice.issueDate);
            Assert.Equal("27AAFPK4321M1Z2", registers[0].ownerInvoice.organisationGstin);
            var local = Assert.Single(registers[0].dividentItemDetail);
            // 900 each of CGST and SGST on 10000 is 9% each.
            Assert.Equal(new[] { 10000m, 900m, 900m, 0m }, new[] { local.advanceSaleAmount, local.cgstRateamountPayable, local.sgstRateamountPayable, local.igstRateamountPayable });
            var interstate = Assert.Single(registers[1].dividentItemDetail);
            Assert.Equal("AR-2", interstate.advanceReciptNumber);
            // The interstate advance carries only integrated tax: 600 at 12%, with no CGST.
            Assert.Equal(new[] { 0m, 12m, 600m }, new[] { interstate.cgstRateamountPayable, interstate.igstRatePercentage, interstate.igstRateamountPayable });
        }

        [Fact]
        public void LedgerClassifications_MapToTheirNatureOfTransaction()
        {
            var classes = Connect((port, server, path) => new LedgerMaster(port, server, path)).GetClassificationList();

            // Thames Imports (+44) and Freight Outward (no country) carry no Indian tax classification.
            Assert.Equal(new[] { "0001", "0002", "0003", "0005", "0006", "0007" }, classes.Select(c => c.sClassify.Substring(9)));
            // Index 3 is the "0005" entry, the one at 18%.
            Assert.Equal(18m, classes[3].taxRate);
            Assert.Equal(Globals.b2c_Sale, Tally_Util.GetSaleNatureofTransaction(classes[3].sClassifyName));
            Assert.Equal(Globals.b2b_sez_Sale, Tally_Util.GetSaleNatureofTransaction(classes[4].sClassifyName));
            Assert.Equal(Globals.B2C_Purchase_SEZ_SHIPPED, Tally_Util.GetPurchaseNatureofTransaction(classes[5].sClassifyName));
            // The first classification maps to no sale nature, which comes back as an empty
            // string.
            Assert.Equal("", Tally_Util.GetSaleNatureofTransaction(classes[0].sClassifyName));
        }

        [Fact]
        public void AllMasters_CarryTheLedgerClassificationsOfTheSameReply()
        {
            var masters = Connect((port, server, path) => new LedgerMaster(port, server, path)).GetAllMasterList();

            // Item2 of the tuple holds the classifications and must match GetClassificationList's
            // list.
            Assert.Equal(new[] { "0001", "0002", "0003", "0005", "0006", "0007" }, masters.Item2.Select(c => c.sClassify.Substring(9)));
        }
    }
}
