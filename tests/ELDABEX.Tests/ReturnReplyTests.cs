/*
 * Reads hand-written portal replies into the return and ledger models with JsonConvert and checks
 * the fields one by one. The checks cover three kinds of mapping: short portal keys landing on
 * renamed properties (ctin on CounterpartyGstin, nt on Notes, itms on Items), fractional amounts
 * keeping their paise, and amounts larger than Int32.MaxValue still fitting. Where a test
 * serializes a model back, it looks for the portal's key names in the text, showing that renamed
 * properties also write the short key.
 */
using ELDABEX.API.GSTR2;
using ELDABEX.API.GSTR3;
using ELDABEX.API.GSTR6;
using ELDABEX.API.GSTR8;
using ELDABEX.API.GSTR9C;
using ELDABEX.API.Ledger;
using Newtonsoft.Json;
using Xunit;

namespace ELDABEX.Tests
{
    /// <summary>
    /// The return clients read the portal's decrypted reply with JsonConvert into these models
    /// (ELDABEXReturnsClient.Decrypt); the stand-in can't answer these returns, so the replies are
    /// read here the same way.
    /// </summary>
    public class ReturnReplyTests
    {
        [Fact]
        public void GSTR8_reply_keeps_the_counterparty_notes_rates_and_paise_of_its_TCS_and_note_sections()
        {
            // Only the number of notes is checked, so the two note entries can be empty objects.
            GSTR8Total reply = JsonConvert.DeserializeObject<GSTR8Total>(@"{""gstin"":""27AABCA1234K1ZY"",""ret_period"":""042024"",
                ""cdnura"":[{""ctin"":""29AADCB5678M1ZZ"",""nt"":[{},{}]}],
                ""tcs"":[{""ctin"":""29AADCB5678M1ZZ"",""val"":25050,""tcs_crt"":0.5,""tcs_camt"":125.25,""tcs_srt"":0.5,""tcs_samt"":125.25}],
                ""tcsa"":[{""octin"":""29AADCB5678M1ZZ"",""ctin"":""27AABCA1234K1ZY"",""tcs_crt"":0.5,""tcs_camt"":10.5}]}");

            Assert.Equal("29AADCB5678M1ZZ", reply.cdnura[0].CounterpartyGstin);
            Assert.Equal(2, reply.cdnura[0].Notes.Count);
            TcsDetail tcs = reply.tcs[0];
            Assert.Equal("29AADCB5678M1ZZ", tcs.CounterpartyGstin);
            // val 25050 lands on Value, tcs_crt on TcsCgstRate and tcs_srt on TcsSgstRate, while
            // tcs_camt keeps its JSON name as the property name.
            Assert.Equal(25050, tcs.Value);
            Assert.Equal(0.5, tcs.TcsCgstRate);
            Assert.Equal(125.25, tcs.tcs_camt);
            Assert.Equal(0.5, tcs.TcsSgstRate);
            // A tcsa entry has both octin and ctin. CounterpartyGstin takes ctin, the second GSTIN
            // in that entry, not octin.
            Assert.Equal("27AABCA1234K1ZY", reply.tcsa[0].CounterpartyGstin);
            Assert.Equal(0.5, reply.tcsa[0].TcsCgstRate);
            Assert.Equal(10.5, reply.tcsa[0].tcs_camt);
        }

        [Fact]
        public void GSTR6_and_GSTR9C_summaries_load_tax_value_cess_and_turnover_with_paise_and_beyond_the_int_range_and_the_late_fee_debit_entry_number()
        {
            // The B2B section has flat totals with a counterparty list. The ISD section nests
            // eligible and ineligible blocks, each with its own totals and counterparty list, plus
            // refund claims and a late fee.
            GSTR6_SUMMARY gstr6 = JsonConvert.DeserializeObject<GSTR6_SUMMARY>(@"{""section_summary"":[{""sec_nm"":""B2B"",""ttl_cgst"":1250.75,
                ""ttl_val"":1050.75,""ttl_cess"":20.5,""ttl_tax"":890.25,""ttl_inv"":2,
                ""cpty_sum"":[{""ctin"":""29AADCB5678M1ZZ"",""ttl_cgst"":1250.75,""ttl_val"":1050.75,""ttl_cess"":20.5,""ttl_tax"":890.25}],""elglst"":{""ttl_cgst"":900.5}},
                {""sec_nm"":""ISD"",""elglst"":{""ttl_val"":700.25,""ttl_cess"":10.75,""cpty_sum"":[{""ctin"":""29AADCB5678M1ZZ"",""ttl_val"":700.25,""ttl_cess"":10.75}]},
                ""inelglst"":{""ttl_val"":350.5,""ttl_cess"":5.25,""cpty_sum"":[{""ctin"":""29AADCB5678M1ZZ"",""ttl_val"":350.5,""ttl_cess"":5.25}]},
                ""ref_claim"":{""cgst"":{""fee"":10.5,""others"":200.75},""sgst"":{""fee"":10.5,""others"":200.75}},
                ""latefee"":{""cgst"":50,""sgst"":50,""debiteno"":""DC2704240012345""}}]}");
            // Sections come back in JSON order, with B2B at index 0 and ISD at index 1.
            GSTR6_SectionSummary b2b = gstr6.section_summary[0], isd = gstr6.section_summary[1];
            Assert.Equal(1250.75, b2b.ttl_cgst);
            Assert.Equal(1250.75, b2b.cpty_sum[0].ttl_cgst);
            Assert.Equal(900.5, b2b.elglst.ttl_cgst);
            Assert.Equal(1050.75, b2b.ttl_val);
            Assert.Equal(20.5, b2b.ttl_cess);
            Assert.Equal(890.25, b2b.ttl_tax);
            Assert.Equal(2, b2b.ttl_inv);
            Assert.Equal(1050.75, b2b.cpty_sum[0].ttl_val);
            Assert.Equal(20.5, b2b.cpty_sum[0].ttl_cess);
            Assert.Equal(890.25, b2b.cpty_sum[0].ttl_tax);
            Assert.Equal(700.25, isd.elglst.ttl_val);
            Assert.Equal(10.75, isd.elglst.ttl_cess);
            Assert.Equal(700.25, isd.elglst.cpty_sum[0].ttl_val);
            Assert.Equal(10.75, isd.elglst.cpty_sum[0].ttl_cess);
            Assert.Equal(350.5, isd.inelglst.ttl_val);
            Assert.Equal(5.25, isd.inelglst.ttl_cess);
            Assert.Equal(350.5, isd.inelglst.cpty_sum[0].ttl_val);
            Assert.Equal(5.25, isd.inelglst.cpty_sum[0].ttl_cess);
            // ref_claim.cgst lands on CentralGst and its fee key on Fee, while others keeps its
            // JSON name.
            Assert.Equal(10.5, isd.ref_claim.CentralGst.Fee);
            Assert.Equal(200.75, isd.ref_claim.CentralGst.others);
            // The late fee's debit entry number is checked through the serialized text. This shows
            // it survives the read and is written back under the debiteno key.
            Assert.Contains(@"""debiteno"":""DC2704240012345""", JsonConvert.SerializeObject(isd.latefee));

            // Several amounts here, such as 3000000000.5, exceed Int32.MaxValue (2147483647), so
            // no 32-bit integer property could hold them; most of them also carry a fraction.
            GSTR9C_GetSumm_AuditedData gstr9c = JsonConvert.DeserializeObject<GSTR9C_GetSumm_AuditedData>(
                @"{""table5"":{""annul_turn_adj"":3000000000.5,""annul_turn_decl"":2999999000.25,""unrec_turnovr"":1000.25},
                ""table7"":{""annul_turn_adj"":3000000000.5,""tax_turn_annul"":2800000000.75,""tax_turn_adj"":2800000000.75,""unrec_tax_turn"":500.5},
                ""table12"":{""itc_claim"":3000000000,""unrec_itc"":2500.5},""table14"":{""unrec_itc"":{""itc_avail"":3000000000.5}}}");
            // itc_claim is compared with the long 3000000000, the only whole-number amount in this
            // reply.
            Assert.Equal(3000000000L, gstr9c.table12.itc_claim);
            Assert.Equal(2500.5, gstr9c.table12.unrec_itc);
            // table14 nests an unrec_itc object, and its itc_avail keeps both the large value and
            // its fraction.
            Assert.Equal(3000000000.5, gstr9c.table14.unrec_itc.itc_avail);
            Assert.Equal(3000000000.5, gstr9c.table5.annul_turn_adj);
            Assert.Equal(2999999000.25, gstr9c.table5.annul_turn_decl);
            Assert.Equal(1000.25, gstr9c.table5.unrec_turnovr);
            Assert.Equal(3000000000.5, gstr9c.table7.annul_turn_adj);
            Assert.Equal(2800000000.75, gstr9c.table7.tax_turn_annul);
            Assert.Equal(2800000000.75, gstr9c.table7.tax_turn_adj);
            Assert.Equal(500.5, gstr9c.table7.unrec_tax_turn);
        }

        [Fact]
        public void GSTR8_summary_keeps_the_counterparty_GSTIN_and_the_ITC_ledger_its_opening_balance_date()
        {
            GSTR8_SUMMARY summary = JsonConvert.DeserializeObject<GSTR8_SUMMARY>(@"{""sec_sum"":[{""sec_nm"":""TCS"",
                ""cpty_sum"":[{""ctin"":""29AADCB5678M1ZZ"",""ttl_rec"":1,""ttl_val"":25050}]}]}");
            GSTR8_CptySum party = summary.sec_sum[0].cpty_sum[0];
            Assert.Equal("29AADCB5678M1ZZ", party.CounterpartyGstin);
            // Serializing the counterparty writes its GSTIN back under ctin, not under the
            // property name.
            Assert.Contains(@"""ctin"":""29AADCB5678M1ZZ""", JsonConvert.SerializeObject(party));

            // The opening and closing balances map their dt key differently: op_bal exposes it as
            // Date, cl_bal as dt.
            ITCLedger_ItcLdgDtls ledger = JsonConvert.DeserializeObject<ITCLedger_ItcLdgDtls>(@"{""gstin"":""27AABCA1234K1ZY"",""fr_dt"":""01-04-2024"",
                ""to_dt"":""30-04-2024"",""op_bal"":{""dt"":""01-04-2024"",""desc"":""Opening Balance"",""igstTaxBal"":1500.5},
                ""cl_bal"":{""dt"":""30-04-2024"",""desc"":""Closing Balance"",""igstTaxBal"":1200.25}}");
            // Dates stay as the portal's strings; nothing here parses them.
            Assert.Equal("01-04-2024", ledger.op_bal.Date);
            Assert.Equal(1500.5, ledger.op_bal.igstTaxBal);
            Assert.Equal("30-04-2024", ledger.cl_bal.dt);
        }

        [Fact]
        public void GSTR3_ledger_debit_entry_keeps_the_paise_of_its_credit_offsets()
        {
            GSTR3_LdgDebitEntries entry = JsonConvert.DeserializeObject<GSTR3_LdgDebitEntries>(
                @"{""pditc"":{""i_pdi"":1250.75,""c_pdc"":300.5,""cs_pdcs"":12.25}}");
            // The short pditc keys land on descriptive properties, each keeping its fraction:
            // i_pdi on IntegratedDutyPaid, c_pdc on CentralCashPaid, cs_pdcs on CessCashSet.
            Assert.Equal(1250.75, entry.pditc.IntegratedDutyPaid);
            Assert.Equal(300.5, entry.pditc.CentralCashPaid);
            Assert.Equal(12.25, entry.pditc.CessCashSet);
        }

        [Fact]
        public void GSTR6_ISD_reply_keeps_the_paise_of_its_distributed_state_central_and_cess_tax()
        {
            GSTR6Total reply = JsonConvert.DeserializeObject<GSTR6Total>(@"{""gstin"":""27AABCA1234K1ZY"",""fp"":""042024"",""isd"":{""elglst"":[{""typ"":""R"",
                ""cpty"":""27AADCB5678M1ZZ"",""statecd"":""27"",""doclst"":[{""isd_docty"":""ISD"",""docnum"":""ISD/1"",""docdt"":""01-04-2024"",
                ""iamti"":100.25,""iamtc"":50.5,""iamts"":50.5,""camti"":20.75,""camtc"":100.25,""samti"":20.75,""samts"":100.25,""csamt"":12.5,
                ""camt"":120.5,""samt"":120.5}]}]}}");

            // The document sits under isd, in the first eligible entry's first document. Each of
            // its ten amounts has a fraction.
            GSTR6_Doclst doc = reply.isd.elglst[0].doclst[0];
            Assert.Equal(100.25, doc.iamti);
            Assert.Equal(50.5, doc.iamtc);
            Assert.Equal(50.5, doc.iamts);
            Assert.Equal(20.75, doc.camti);
            Assert.Equal(100.25, doc.camtc);
            Assert.Equal(20.75, doc.samti);
            Assert.Equal(100.25, doc.samts);
            Assert.Equal(12.5, doc.csamt);
            Assert.Equal(120.5, doc.camt);
            Assert.Equal(120.5, doc.samt);
        }

        [Fact]
        public void GSTR2_unregistered_note_reads_its_item_list_and_nil_rated_inward_reads_and_writes_its_intra_state_block()
        {
            cdnur_data note = JsonConvert.DeserializeObject<cdnur_data>(@"{""ntty"":""C"",""nt_num"":""CN/1"",""val"":1180,
                ""itms"":[{""num"":1,""itm_det"":{""rt"":18,""camt"":45,""samt"":45}},{""num"":2,""itm_det"":{""rt"":5,""camt"":2.5,""samt"":2.5}}]}");
            // itms lands on Items, and both item entries are read.
            Assert.Equal(2, note.Items.Count);
            Assert.Equal(2, note.Items[1].Count);
            // The serialized note writes Items back under itms, with the first item's num first.
            Assert.Contains(@"""itms"":[{""num"":1,", JsonConvert.SerializeObject(note));

            NilRatedInward nil = JsonConvert.DeserializeObject<NilRatedInward>(@"{""inter"":{""nilsply"":300},""intra"":{""cpddr"":100,""exptdsply"":250.5}}");
            Assert.Equal(300, nil.inter.nilsply);
            Assert.Equal(250.5, nil.intra.exptdsply);
            string sent = JsonConvert.SerializeObject(nil);
            Assert.Contains(@"""inter"":{", sent);
            // cpddr, read as 100, is written as 100.0 because Json.NET writes floating-point and
            // decimal values with a decimal point. The comma after 250.5 shows that the intra
            // block also writes further keys the input never had.
            Assert.Contains(@"""intra"":{""cpddr"":100.0,""exptdsply"":250.5,", sent);
        }
    }
}
