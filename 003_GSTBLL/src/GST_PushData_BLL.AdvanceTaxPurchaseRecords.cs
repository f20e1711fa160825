/*
 * Checks one advance-tax purchase register row and builds the nested records that are sent to the
 * data layer as a single batch. ValidateAdvanceTaxRegisterPurchase runs its checks in a fixed
 * order and returns the code of the first check that fails, or 0 if all pass. The Add methods fill
 * a chain: details go into the current child's DictChild, the master is attached to the child, and
 * the child is appended to a list. Each of these steps replaces the object it stored with a new
 * one. The Insert methods serialize the whole list and send it in one data-layer call, with a
 * retry loop for socket errors. The Rep region repeats this chain on a separate set of fields.
 */
using System;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using BrasatiaException;
using GST_Extention.Method;
using System.Windows.Forms;

namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Rates arrive as strings and are parsed to decimals once. The checks run top to bottom
        /// and the first failure decides the code, so reordering them changes which code a row with
        /// several faults gets.
        /// </summary>
        private int ValidateAdvanceTaxRegisterPurchase(GSTEntity.GST_PushAdvanceTaxRegisterPurchase o)
        {
            decimal iGSTRate = GSTCommonFunctions.StringToDecimal(o.IGSTRate);
            decimal cGSTRate = GSTCommonFunctions.StringToDecimal(o.CGSTRate);
            decimal sGSTRate = GSTCommonFunctions.StringToDecimal(o.SGSTRate);
            decimal cessRate = GSTCommonFunctions.StringToDecimal(o.cessRate);
            // A month that GetMonthNumber cannot turn into a non-zero number is rejected before
            // any other check runs.
            if (GSTCommonFunctions.ConvertToInt(GSTCommonFunctions.GetMonthNumber(o.ReturnPeriodMonth.ToString())) == 0)
            {
                return 9020;
            }
            // Only years above 2015 enter this branch, and of those only years above 2016 fail.
            // For example, 2017 returns 9021, while 2016 and 2014 pass this check.
            if (GSTCommonFunctions.ConvertToInt(o.ReturnPeriodYear) > 2015)
            {
                if (GSTCommonFunctions.ConvertToInt(o.ReturnPeriodYear) > 2016 || GSTCommonFunctions.StringToLong(o.ReturnPeriodYear) == 0L)
                {
                    return 9021;
                }
            }
            // Allowed ranges, both ends included: IGST from 0 to 28, and CGST, SGST and cess from
            // 0 to 14 each.
            if (iGSTRate < Decimal.Zero || iGSTRate > new decimal(28) || cGSTRate < Decimal.Zero || cGSTRate > new decimal(14) || sGSTRate < Decimal.Zero || sGSTRate > new decimal(14) || cessRate < Decimal.Zero || cessRate > new decimal(14))
            {
                return 9022;
            }
            // A non-zero IGST rate may not appear together with a non-zero CGST or SGST rate on
            // the same row.
            if (iGSTRate != Decimal.Zero)
            {
                if (cGSTRate != Decimal.Zero || sGSTRate != Decimal.Zero)
                {
                    return 9023;
                }
            }
            // GetMonthDifference works on the month-end date of the return period, and its result
            // is compared with monthId. Any exception from the conversion or the date arithmetic
            // is swallowed, so in that case this check is skipped and validation continues.
            try
            {
                DateTime dateTime = GSTCommonFunctions.ConvertToDateTime(GSTCommonFunctions.GetMonthEndDate(GSTCommonFunctions.StringToLong(o.ReturnPeriodMonth)));
                if (GSTCommonFunctions.GetMonthDifference(ref dateTime) > this.monthId)
                {
                    return 9010;
                }
            }
            catch (Exception ex)
            {
            }
            // Code 9027 comes back only when the location code and its state code pass all four
            // IsStringNumeric checks, each given a different state prefix constant. If any one of
            // them fails, the row passes this step.
            if (GSTCommonMethod.IsStringNumeric(o.LocationCode, ""))
            {
                if (GSTCommonMethod.IsStringNumeric(DalCommon.GetStateCodeFromTin(o.LocationCode), CstConstants.KeralaStateTinPrefix))
                {
                    if (GSTCommonMethod.IsStringNumeric(DalCommon.GetStateCodeFromTin(o.LocationCode), CstConstants.UPStateTinPrefix))
                    {
                        if (GSTCommonMethod.IsStringNumeric(DalCommon.GetStateCodeFromTin(o.LocationCode), CstConstants.KarnatakStateTinPrefix))
                        {
                            if (GSTCommonMethod.IsStringNumeric(DalCommon.GetStateCodeFromTin(o.LocationCode), CstConstants.TamilNaduStateTinPrefix))
                            {
                                return 9027;
                            }
                        }
                    }
                }
            }
            // Cess is left out here: a non-zero IGST, CGST or SGST rate needs a non-zero amount of
            // the same kind.
            if (iGSTRate != Decimal.Zero && o.IGSTAmount == Decimal.Zero || (cGSTRate != Decimal.Zero && o.CGSTAmount == Decimal.Zero || sGSTRate != Decimal.Zero && o.SGSTAmount == Decimal.Zero))
            {
                return 9028;
            }
            // Each tax amount must lie within 1 of TaxableValue * rate / 100, both ends included.
            // Example: a taxable value of 1000 at IGST 18 gives 180; a stated 181 passes
            // (difference -1), while 178.5 fails (difference 1.5) and returns 9029.
            if (iGSTRate > Decimal.Zero)
            {
                if (o.TaxableValue * iGSTRate / new decimal(100) - o.IGSTAmount > new decimal(1) || o.TaxableValue * iGSTRate / new decimal(100) - o.IGSTAmount < new decimal(-1))
                {
                    return 9029;
                }
            }
            if (cGSTRate > Decimal.Zero)
            {
                if (o.TaxableValue * cGSTRate / new decimal(100) - o.CGSTAmount > new decimal(1) || o.TaxableValue * cGSTRate / new decimal(100) - o.CGSTAmount < new decimal(-1))
                {
                    return 9030;
                }
            }
            if (sGSTRate > Decimal.Zero)
            {
                if (o.TaxableValue * sGSTRate / new decimal(100) - o.SGSTAmount > new decimal(1) || o.TaxableValue * sGSTRate / new decimal(100) - o.SGSTAmount < new decimal(-1))
                {
                    return 9031;
                }
            }
            if (cessRate > Decimal.Zero)
            {
                if (o.TaxableValue * cessRate / new decimal(100) - o.CessAmount > new decimal(1) || o.TaxableValue * cessRate / new decimal(100) - o.CessAmount < new decimal(-1))
                {
                    return 9032;
                }
            }
            // The four rates are summed before the slab check. So IGST 18 with cess 0 is tested as
            // 18, and CGST 9 plus SGST 9 is also tested as 18.
            if (!GSTCommonFunctions.IsValidGSTRate(iGSTRate + cGSTRate + sGSTRate + cessRate))
            {
                return 9033;
            }
            return 0;
        }

        /// <summary>
        /// Adds the filled details row to the current child's DictChild and starts a fresh details
        /// object for the next row.
        /// </summary>
        public void AddGST_AdvanceTaxImpDetailsPurchase()
        {
            AdvanceTaxChild.DictChild.Add(AdvanceTaxDetails2);
            AdvanceTaxDetails2 = new GST_AdvanceTaxDetailsR2();
        }

        /// <summary>
        /// Hands the current child and the filled master to GetEntityPChild, then starts a new
        /// master, so the master must be complete before this call.
        /// </summary>
        public void AddGST_AdvanceTaxImpMasterPurchase()
        {
            GSTCommonMethod.GetEntityPChild(AdvanceTaxChild, AdvanceTaxRecord);
            AdvanceTaxRecord = new GST_AdvanceTaxMasterR2();
        }

        /// <summary>
        /// Closes the current child by appending it to AdvanceTaxChildren and starting a new one.
        /// Details or a master added after this call belong to the next record.
        /// </summary>
        public void AddGSTAdvanceTaxImpPurchaseRecord()
        {
            GSTCommonMethod.AddToList(AdvanceTaxChildren, AdvanceTaxChild);
            AdvanceTaxChild = new EntityPChild();
        }

        #region Rep
        public void AddGST_AdvanceTaxImpDetailsPurchase_Rep()
        {
            AdvanceTaxImportChild.DictChild.Add(AdvanceTaxDetailsReport);
            AdvanceTaxDetailsReport = new GST_AdvanceTaxDetailsR2_Rep();
        }

        public void AddGST_AdvanceTaxImpMasterPurchase_Rep()
        {
            GSTCommonMethod.GetEntityPChild(AdvanceTaxImportChild, AdvanceTaxReport);
            AdvanceTaxReport = new GST_AdvanceTaxMasterR2_Rep();
        }

        public void AddGSTAdvanceTaxImpPurchaseRecord_Rep()
        {
            GSTCommonMethod.AddToList(AdvanceTaxImportChildren, AdvanceTaxImportChild);
            AdvanceTaxImportChild = new EntityPChild();
        }
        #endregion

        /// <summary>
        /// Serializes all of AdvanceTaxChildren and sends it in one call; the list keeps its
        /// records afterwards. webexception starts as a fresh instance, so the caller still gets an
        /// object if an exception ends the loop before the data layer assigns it.
        /// </summary>
        public bool InsertAdvanceTaxRegisterPurchase(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] bytedata = GSTCommonMethod.ObjectToByteArray(AdvanceTaxChildren);
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    result = GST_PushData_DALC.InsertAdvanceTaxRegisterPurchase(remoteClient, bytedata, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    // The user chooses what happens next. Retry sets retryResult to Yes, and the
                    // do-while then repeats the whole attempt starting from serialization. Any
                    // other choice goes to ApplicationExit.
                    retryResult = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (retryResult == DialogResult.Retry)
                    {
                        retryResult = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    // Any other exception is reported through ExceptionHandlerMethod and ends the
                    // loop with result still false.
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    break;
                }
            }
            while (retryResult == DialogResult.Yes);

            return result;
        }

        #region Rep
        /// <summary>
        /// Same flow as InsertAdvanceTaxRegisterPurchase, applied to AdvanceTaxImportChildren and
        /// the Rep data-layer call.
        /// </summary>
        public bool InsertAdvanceTaxRegisterPurchase_Rep(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] bytedata = GSTCommonMethod.ObjectToByteArray(AdvanceTaxImportChildren);
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    result = GST_PushData_DALC.InsertAdvanceTaxRegisterPurchase_Rep(remoteClient, bytedata, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    retryResult = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (retryResult == DialogResult.Retry)
                    {
                        retryResult = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    break;
                }
            }
            while (retryResult == DialogResult.Yes);

            return result;
        }
        #endregion
    }
}
