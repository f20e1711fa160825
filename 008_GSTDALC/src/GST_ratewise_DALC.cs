/*
 * Builds stored-procedure calls for rate-wise statements and GSTR1 invoice-wise reports, runs them
 * through ExecuteDataset and hands back the result. Each method first replaces the shared params1
 * dictionary. It then adds one entry per procedure as a comma-joined string of procedure name and
 * arguments, and passes the whole dictionary to ExecuteDataset in a single call. On an exception,
 * the error is logged and shown, and the method returns its starting value: an empty DataSet or
 * false.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using GSTEntity;

namespace GSTDALC
{
    public partial class GST_ratewise_DALC : BaseDALC
    {
        /// <summary>
        /// Shared by every method below; each one assigns a new dictionary before adding entries,
        /// so keys from an earlier call never collide with Add.
        /// </summary>
        Dictionary<string, string> params1;

        public GST_ratewise_DALC(GSTApplicatationClass obj_GSTApplicatationClass) :
            base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            params1 = new Dictionary<string, string>();
            try
            {
                // CUR_OUTPUT is always the last argument of these rate-wise calls; AssesseeId,
                // PremiseId and Fyear keep this order in every procedure string here.
                params1.Add(preInitSP, "USP_GET_CURRENT_STATEMENT_RATEWISE," + AssesseeId + "," + PremiseId + "," + Fyear + "," + CUR_OUTPUT);

                dsData = ExecuteDataset(params1, ref webexception);

                base.Logging(BrasatiaError, SUBMETHOD_NAME3);

            }
            catch (Exception ex)
            {
                base.Logging(BrasatiaError, SUBMETHOD_NAME5);
                base.ShowErrorMessage(BrasatiaError, ex.Message);
            }
            return dsData;
        }

        /// <summary>
        /// Returns true once ExecuteDataset comes back without throwing; anything it reports only
        /// through webexception leaves the result true.
        /// </summary>
        public bool DeleteDataratewise(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            bool fun_DeleteDataratewise = false;
            DataSet dsData = new DataSet();
            params1 = new Dictionary<string, string>();

            try
            {
                params1.Add(preInitSP, "USP_DEL_STATEMENT_R," + AssesseeId + "," + PremiseId + "," + Fyear + "," + CUR_OUTPUT);

                // The returned DataSet is not used; only whether this call throws decides the
                // result.
                dsData = ExecuteDataset(params1, ref webexception);

                base.Logging(BrasatiaError, SUBMETHOD_NAME3);

                fun_DeleteDataratewise = true;

            }
            catch (Exception ex)
            {

                base.Logging(BrasatiaError, SUBMETHOD_NAME5);
                base.ShowErrorMessage(BrasatiaError, ex.Message);

                fun_DeleteDataratewise = false;
            }
            return fun_DeleteDataratewise;
        }

        public DataSet GetCurrentDataRateWiseReport(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            params1 = new Dictionary<string, string>();
            try
            {
                params1.Add(preInitSP, "USP_GET_DATA_RATEWISE_GSTR1," + AssesseeId + "," + PremiseId + "," + Fyear + "," + CUR_OUTPUT);

                dsData = ExecuteDataset(params1, ref webexception);

                base.Logging(BrasatiaError, SUBMETHOD_NAME3);

            }
            catch (Exception ex)
            {
                base.Logging(BrasatiaError, SUBMETHOD_NAME5);
                base.ShowErrorMessage(BrasatiaError, ex.Message);
            }
            return dsData;
        }

        /// <summary>
        /// Export forms get a single INVOICE entry filtered by supply type. Every other form type
        /// gets five entries (INVOICE, DEBIT_CREDIT, AMENDMENT, GTA, DOCUMENT), all executed
        /// together.
        /// </summary>
        public DataSet GetCurrentDataInvoiceWiseReport(long AssesseeId, long PremiseId, int Fyear, int FormType, ReturnModule Section, string POS, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            params1 = new Dictionary<string, string>();
            try
            {
                if (FormType == FORMTYPE_EXPORT)
                {
                    // A Section not matched by the switch leaves val empty, so the filter argument
                    // in the INVOICE string is blank.
                    String val = "";

                    switch (Section)
                    {
                        // Convert.ToInt32 yields the enum's numeric value, so these cases filter
                        // on the section's own supply type.
                        case ReturnModule.EXPWOP: val = "supply_type = " + Convert.ToInt32(Section) + " "; break;
                        case ReturnModule.EXPWOPAMD: val = "supply_type = " + Convert.ToInt32(Section) + " "; break;
                        case ReturnModule.EXPWP: val = "supply_type = " + Convert.ToInt32(Section) + " "; break;
                        case ReturnModule.EXPWPAMD: val = "supply_type = " + Convert.ToInt32(Section) + " "; break;
                        case ReturnModule.DEXPWOP: val = "supply_type = " + Convert.ToInt32(Section) + " "; break;
                        case ReturnModule.DEXPWOPAMD: val = "supply_type = " + Convert.ToInt32(Section) + " "; break;
                        // Plain deemed export with payment also pulls its amendment and revised
                        // supply types in one OR list.
                        case ReturnModule.DEXPWP:
                            val = "supply_type = " + Convert.ToInt32(Section) + " or supply_type = " + (int)ReturnModule.DEXPWPAMD + " or supply_type = " + (int)ReturnModule.REVISEDDEXPWP + " ";
                            break;
                        case ReturnModule.DEXPWPAMD:
                            // From PanLevelValidationYear onward (>=, unlike the equality tests
                            // below) the filter adds is_reverse_charge = N; before it, only the
                            // two supply types are listed.
                            if (Fyear >= PanLevelValidationYear)
                            {
                                val = "supply_type = " + (int)ReturnModule.DEXPWP + " or supply_type = " + (int)ReturnModule.DEXPWPAMD + " and is_reverse_charge = N";
                            }
                            else
                            {
                                val = "supply_type = " + (int)ReturnModule.DEXPWP + " or supply_type = " + (int)ReturnModule.DEXPWPAMD + " ";
                            }
                            break;
                        case ReturnModule.REVISEDEXPWOP:
                            if (Fyear >= PanLevelValidationYear)
                            {
                                val = "supply_type = " + (int)ReturnModule.EXPWOP + " or supply_type = " + (int)ReturnModule.REVISEDEXPWOP + " and is_reverse_charge = N";
                            }
                            else
                            {
                                val = "supply_type = " + (int)ReturnModule.EXPWOP + " or supply_type = " + (int)ReturnModule.REVISEDEXPWOP + " ";
                            }
                            break;
                        // Before PanLevelValidationYear only the revised type itself is selected,
                        // whereas REVISEDEXPWOP above also includes EXPWOP in both branches.
                        case ReturnModule.REVISEDEXPWP:
                            if (Fyear >= PanLevelValidationYear)
                            {
                                val = "supply_type = " + (int)ReturnModule.EXPWP + " or supply_type = " + (int)ReturnModule.REVISEDEXPWP + " and is_reverse_charge = N";
                            }
                            else
                            {
                                val = "supply_type = " + (int)ReturnModule.REVISEDEXPWP + " ";
                            }
                            break;
                        case ReturnModule.REVISEDDEXPWOP:
                            if (Fyear >= PanLevelValidationYear)
                            {
                                val = "supply_type = " + (int)ReturnModule.DEXPWOP + " or supply_type = " + (int)ReturnModule.REVISEDDEXPWOP + " and is_reverse_charge = N";
                            }
                            else
                            {
                                val = "supply_type = " + (int)ReturnModule.REVISEDDEXPWOP + " ";
                            }
                            break;
                        // No year split here: always just the revised deemed export with payment
                        // type.
                        case ReturnModule.REVISEDDEXPWP: val = "supply_type = " + (int)ReturnModule.REVISEDDEXPWP + " "; break;
                    }

                    // The filter in val is passed as one argument inside the comma-joined string,
                    // between FormType and CUR_OUTPUT.
                    params1.Add("INVOICE", "USP_GET_INVOICEWISE_GSTR1_GENERIC," + AssesseeId + "," + PremiseId + "," + Fyear + "," + FormType + "," + val + "," + CUR_OUTPUT);
                }
                else
                {
                    // Only an exact match with PanLevelValidationYear takes this form; any other
                    // year, earlier or later, uses the else branch.
                    if (Fyear == PanLevelValidationYear)
                    {
                        params1.Add("INVOICE", "USP_GET_INVOICEWISE_GSTR1_GENERIC," + AssesseeId + "," + PremiseId + "," + Fyear + "," + FormType + ",((supply_type = 1 or supply_type = 2 or supply_type = 8 or supply_type = 9 or supply_type=17 or supply_type=18 or supply_type=19 or supply_type=4 or supply_type=5 or supply_type=6 or supply_type=7 or supply_type = 0) and is_reverse_charge = N)," + CUR_OUTPUT);
                    }
                    else
                    {
                        // Same filter as above, but with an extra Fyear argument before
                        // CUR_OUTPUT.
                        params1.Add("INVOICE", "USP_GET_INVOICEWISE_GSTR1_GENERIC," + AssesseeId + "," + PremiseId + "," + Fyear + "," + FormType + ",((supply_type = 1 or supply_type = 2 or supply_type = 8 or supply_type = 9 or supply_type=17 or supply_type=18 or supply_type=19 or supply_type=4 or supply_type=5 or supply_type=6 or supply_type=7 or supply_type = 0) and is_reverse_charge = N)," + Fyear + "," + CUR_OUTPUT);
                    }

                    if (Fyear == PanLevelValidationYear)
                    {
                        // Passes Fyear + 1 then Fyear, and Fyear + 1 again after the filter, e.g.
                        // Fyear 2018 gives ",2019,2018,<filter>,2019,FormType,CUR_OUTPUT"; this
                        // year keeps only supply_type 0 non-GTA rows.
                        params1.Add("DEBIT_CREDIT", "USP_GET_DEBIT_CREDIT_GSTR1_GENERIC," + AssesseeId + "," + PremiseId + "," + (Fyear + 1) + "," + Fyear + ",(is_gta!=Y or is_gta is null) and supply_type = 0 and is_reverse_charge = N," + (Fyear + 1) + "," + FormType + "," + CUR_OUTPUT);
                    }
                    else
                    {
                        // Other years take the opposite supply-type set: non-zero, non-SEZ and
                        // non-GTA rows.
                        params1.Add("DEBIT_CREDIT", "USP_GET_DEBIT_CREDIT_GSTR1_GENERIC," + AssesseeId + "," + PremiseId + "," + (Fyear + 1) + "," + Fyear + ",(supply_type != 0 and is_sez = 'N' and (is_gta is null or is_gta !='Y'))," + (Fyear + 1) + "," + FormType + "," + CUR_OUTPUT);
                    }

                    // B2BAMD uses a different amendment procedure and filters on is_sez = 'N'; all
                    // other sections use is_gta is null instead.
                    if (Section == ReturnModule.B2BAMD)
                    {
                        params1.Add("AMENDMENT", "USP_GET_INVOICE_GSTR1_AMMENDMENT," + AssesseeId + "," + PremiseId + "," + Fyear + ",((supply_type != 0 and supply_type != " + (int)ReturnModule.PASSTHROUGH + " and supply_type != " + (int)ReturnModule.ADVANCEADJ + " and supply_type != " + (int)ReturnModule.ADVANCE + ") and is_reverse_charge = N and is_sez = 'N')," + Fyear + "," + CUR_OUTPUT);
                    }
                    else
                    {
                        params1.Add("AMENDMENT", "USP_GET_INVOICE_GSTR1_2_AMM," + AssesseeId + "," + PremiseId + "," + Fyear + ",((supply_type != 0 and supply_type != " + (int)ReturnModule.PASSTHROUGH + " and supply_type != " + (int)ReturnModule.ADVANCEADJ + " and supply_type != " + (int)ReturnModule.ADVANCE + ") and is_reverse_charge = N and is_gta is null)," + Fyear + "," + CUR_OUTPUT);
                    }

                    // The EBillLevelValidationYear check runs before the Section test, so in that
                    // year the GTA branch below is never reached even for Section GTA; this form
                    // also omits the trailing Fyear + 1.
                    if (Fyear == EBillLevelValidationYear)
                    {
                        params1.Add("GTA", "USP_GET_GTA_B2B_GSTR1_3," + AssesseeId + "," + PremiseId + "," + (Fyear + 1) + "," + Fyear + ",(is_gta = 'Y' and is_reverse_charge = 'N' and (supply_type != 0 and supply_type != " + (int)ReturnModule.PASSTHROUGH + " and supply_type != " + (int)ReturnModule.ADVANCEADJ + " and supply_type != " + (int)ReturnModule.ADVANCE + ") and is_sez = 'N')," + CUR_OUTPUT);
                    }
                    else if (Section == ReturnModule.GTA)
                    {
                        params1.Add("GTA", "USP_GET_GTA_B2B_GSTR1_3," + AssesseeId + "," + PremiseId + "," + (Fyear + 1) + "," + Fyear + ",(is_gta = 'Y' and is_reverse_charge = 'N' and (supply_type != 0 and supply_type != " + (int)ReturnModule.PASSTHROUGH + " and supply_type != " + (int)ReturnModule.ADVANCEADJ + " and supply_type != " + (int)ReturnModule.ADVANCE + "))," + (Fyear + 1) + "," + CUR_OUTPUT);
                    }
                    else
                    {
                        params1.Add("GTA", "USP_GET_GTA_B2B_GSTR1_3," + AssesseeId + "," + PremiseId + "," + (Fyear + 1) + "," + Fyear + ",(is_gta = 'Y' and is_reverse_charge = 'N' and (supply_type != 0 and supply_type != " + (int)ReturnModule.PASSTHROUGH + " and supply_type != " + (int)ReturnModule.ADVANCEADJ + " and supply_type != " + (int)ReturnModule.ADVANCE + ") and is_sez = 'N')," + (Fyear + 1) + "," + CUR_OUTPUT);
                    }

                    // Uses FORMTYPE_GSTR1 rather than the FormType argument, and passes neither
                    // AssesseeId nor CUR_OUTPUT.
                    params1.Add("DOCUMENT", "USP_GET_DOCUMENT_SUMMARY," + PremiseId + "," + Fyear + "," + FORMTYPE_GSTR1);
                }

                // All entries built above go in one ExecuteDataset call; on an exception, the
                // catch returns the empty DataSet created at the start.
                dsData = ExecuteDataset(params1, ref webexception);

                base.Logging(BrasatiaError, SUBMETHOD_NAME3);

            }
            catch (Exception ex)
            {
                base.Logging(BrasatiaError, SUBMETHOD_NAME5);
                base.ShowErrorMessage(BrasatiaError, ex.Message);
            }
            return dsData;
        }
    }
}
