using System.Data;
using Xunit;

namespace GSTBLL.Tests
{
    /// <summary>
    /// List reads of the business classes over the program's channel, one per kind of request the
    /// server's DALC hands its runner: each answers with the rows put into its table.
    /// </summary>
    public partial class RemoteServerTests
    {
        [Fact]
        public void Note_lists_read_the_months_and_the_years_notes()
        {
            OnTestDatabase("DELETE FROM GST2_DbCrPurchaseRegister");
            OnTestDatabase("INSERT INTO GST2_DbCrPurchaseRegister (AssesseeId, PremiseId, Fyear, MonthId, NoteNo) VALUES (1, 2, 2020, 5, @p0), (1, 2, 2020, 6, 'N6'), (1, 2, 2021, 5, 'N7')", "N5");
            BrasatiaException.BrasatiaException error = null;

            DataSet notes = Within(() => new GSTR2_DebitCreditNoteRegister_BLL().GetDrCrList(1, 2, 2020, 5, ref error));
            Assert.Equal(1, notes.Tables[0].Rows.Count);
            Assert.Equal("N5", notes.Tables[0].Rows[0]["NoteNo"]);

            // The yearly list hands its WebtelException carrier back as a BrasatiaException (ExceptionCarrier.AsBrasatia).
            notes = Within(() => new GSTR2_DebitCreditNoteRegister_BLL().GetDrCrListYearly(1, 2, 2020, ref error));
            Assert.Equal(2, notes.Tables[0].Rows.Count);
        }

        [Fact]
        public void KMP_PAN_check_reads_its_condition_on_the_KMP_table()
        {
            OnTestDatabase("DELETE FROM GST_KMP");
            OnTestDatabase("INSERT INTO GST_KMP (typeid2, pan) VALUES (1, @p0)", "ABCDE1234F");
            BrasatiaException.BrasatiaException error;
            System.Func<bool> check = () => new GST_KMP_BLL().IsPanExist(1, "ABCDE1234F", out error);

            Assert.False(Within(check));
            OnTestDatabase("INSERT INTO GST_KMP (typeid2, pan) VALUES (7, @p0)", "ABCDE1234F");
            Assert.True(Within(check));
        }

        [Fact]
        public void Party_list_reads_its_where_clause_under_the_alias_it_names()
        {
            OnTestDatabase("DELETE FROM party_master_child");
            OnTestDatabase("INSERT INTO party_master_child (COMPANY_ID, ASSESSEE_ID, PREMISE_ID) VALUES (1, 10, 2), (1, 11, 2), (1, 12, 3), (9, 13, 2)");
            BrasatiaException.BrasatiaException error;

            DataSet parties = Within(() => new PartyMaster_BLL().GetDataPartylist(1, 2, out error));

            Assert.Equal(2, parties.Tables[0].Rows.Count);
        }

        [Fact]
        public void User_reads_take_the_selection_pairs_on_the_user_master()
        {
            OnTestDatabase("DELETE FROM GST_TBUserMaster");
            OnTestDatabase("INSERT INTO GST_TBUserMaster (UserId, UserName) VALUES (5, @p0)", "asha");
            BrasatiaException.BrasatiaException error;

            DataSet user = Within(() => new GST_UserMaster_BLL().GetUserData(5, out error));
            Assert.Equal("asha", user.Tables["TBLCOLUMNS"].Rows[0]["UserName"]);
            Assert.True(Within(() => new GST_UserMaster_BLL().IsExistUserName("asha", 0, "", out error)));
            Assert.False(Within(() => new GST_UserMaster_BLL().IsExistUserName("asha", 5, "", out error)));
        }
    }
}
