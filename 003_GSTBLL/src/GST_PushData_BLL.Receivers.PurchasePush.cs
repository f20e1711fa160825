/*
 * Converts pushed sale and purchase records into register, party and vendor rows through a set of
 * small static helper classes nested in GST_PushData_BLL. Most helpers wrap one step: a value
 * conversion, a property read from a GST_PushDataSale or GST_PushDataPurchase record, a property
 * write onto a target row, or a call to an instance method of the class. A caller chains them:
 * readers pull fields off a record, converters reshape the values where the types differ, writers
 * set them on the target rows, and the Add, Save and Insert wrappers act through the instance
 * passed as their first argument. The upload classes serialize a queued EntityPChild list held by
 * the instance. They then select the client database on its remoteClient, save, and close the
 * connection, in that order on every call.
 */
using System;
using System.Collections.Generic;
using GSTDALC;
using GSTEntity;
using Services;

namespace GSTBLL
{
    /// <summary>
    /// The helpers GST_PushData_BLL.PurchasePush.cs calls (sale and purchase register push, the vendor masters
    /// made for a new purchase party): readers of the pushed record, writers of the register rows,
    /// the value conversions, the steps of the class itself they stand for, and the server object's
    /// members that save the rows.
    /// </summary>
    public partial class GST_PushData_BLL
    {
        #region conversions

        /// <summary>The value as text (empty for null).</summary>
        static class TextConverter { public static string ToText(object value) { return Utility.ConvertString(value); } }
        /// <summary>The number the value holds (0 when none).</summary>
        static class DecimalConverter { public static decimal ToDecimal(object value) { return Utility.ConvertDecimal(value); } }
        /// <summary>The number of characters of the text (Len: 0 for null), as the length rules of the push count them.</summary>
        static class TextLengthReader { public static int GetLength(string value) { return value == null ? 0 : value.Length; } }
        /// <summary>
        /// Uses ToUpper() with the current culture's casing rules; a null value throws
        /// NullReferenceException here, unlike the length reader above, which returns 0 for null.
        /// </summary>
        static class UpperCaseConverter { public static string ToUpper(string value) { return value.ToUpper(); } }
        /// <summary>
        /// The only converter here that turns text into an int; the sale record's SupplyType is
        /// read as a string while the register SupplyType writers take an int, so a value passing
        /// between them needs a conversion of this kind.
        /// </summary>
        static class IntegerConverter { public static int ToInt(string value) { return Utility.ConvertInt(value); } }
        /// <summary>
        /// Strict comparison: equal values give false, and decimal compares by value, so 5.00
        /// against 5 is not greater.
        /// </summary>
        static class DecimalComparer { public static bool IsGreater(decimal left, decimal right) { return left > right; } }
        /// <summary>
        /// Convert.ToInt64 rounds a double to the nearest whole number, with halves going to the
        /// even neighbour: 2.5 gives 2, 3.5 gives 4, 1042.0 gives 1042. NaN or a value outside the
        /// long range throws OverflowException. Its types match ErrorReturnValueReader's double and
        /// the long that ErrorVendorCodeWriter takes.
        /// </summary>
        static class LongConverter { public static long ToLong(double value) { return Convert.ToInt64(value); } }
        /// <summary>
        /// Local machine time from DateTime.Now, not UTC, so the same moment reads differently on
        /// servers set to other time zones.
        /// </summary>
        static class ClockReader { public static DateTime Now() { return DateTime.Now; } }
        /// <summary>
        /// The ref parameter passes the caller's DateTime by reference, but it is only read.
        /// ToString() uses the current culture's general format, so the text differs between
        /// culture settings.
        /// </summary>
        static class DateTextConverter { public static string ToText(ref DateTime value) { return value.ToString(); } }
        /// <summary>Number of child rows queued in the record (0 while nothing is pending).</summary>
        static class ChildRowCounter { public static int Count(EntityPChild row) { return row.ChildEntityList.Count; } }

        #endregion

        #region log and exception

        /// <summary>
        /// Forwards the message unchanged to GSTDALC.Log.getLoginLog7 and returns nothing to the
        /// caller.
        /// </summary>
        static class LoginLogWriter { public static void Write(string message) { GSTDALC.Log.getLoginLog7(message); } }
        /// <summary>
        /// Reads Message off the BrasatiaException that the save, insert and upload wrappers below
        /// hand back through their out or ref parameters.
        /// </summary>
        static class ErrorMessageReader { public static string GetMessage(BrasatiaException.BrasatiaException e) { return e.Message; } }
        /// <summary>The id the last save handed back.</summary>
        static class ErrorReturnValueReader { public static double GetReturnValue(BrasatiaException.BrasatiaException e) { return e.ReturnValue; } }

        #endregion

        #region error list

        /// <summary>
        /// The error-list writers fill one Push_ErrorList entry a field at a time. ErrorDescription
        /// and ErrorMsg are separate properties set by separate writers, so setting one leaves the
        /// other as it was.
        /// </summary>
        static class ErrorDescriptionWriter { public static void Set(Push_ErrorList e, string value) { e.ErrorDescription = value; } }
        /// <summary>
        /// Takes the document number as text, the same type as the Entry_DocNumber read from a
        /// purchase record.
        /// </summary>
        static class ErrorDocNumberWriter { public static void Set(Push_ErrorList e, string value) { e.DocNumber = value; } }
        /// <summary>
        /// The only error writer that converts. Convert.ToString(long) turns 1042 into "1042", with
        /// no padding or digit grouping, and it takes a long, the type PurchasePartyCodeReader
        /// returns.
        /// </summary>
        static class ErrorVendorCodeWriter { public static void Set(Push_ErrorList e, long value) { e.VendorCode = Convert.ToString(value); } }
        static class ErrorMsgWriter { public static void Set(Push_ErrorList e, string value) { e.ErrorMsg = value; } }

        #endregion

        #region sale record (GST_PushDataSale)

        /// <summary>
        /// The sale readers return the record's properties as they stand: rates and amounts as
        /// decimal, codes and names as string. A null record throws NullReferenceException.
        /// </summary>
        static class SaleHSNCodeReader { public static string Get(GST_PushDataSale o) { return o.HSNCode; } }
        static class SaleCGSTRateReader { public static decimal Get(GST_PushDataSale o) { return o.CGSTRate; } }
        static class SaleCGSTAmountReader { public static decimal Get(GST_PushDataSale o) { return o.CGSTAmount; } }
        static class SaleSGSTRateReader { public static decimal Get(GST_PushDataSale o) { return o.SGSTRate; } }
        static class SaleSGSTAmountReader { public static decimal Get(GST_PushDataSale o) { return o.SGSTAmount; } }
        static class SaleIGSTRateReader { public static decimal Get(GST_PushDataSale o) { return o.IGSTRate; } }
        static class SaleIGSTAmountReader { public static decimal Get(GST_PushDataSale o) { return o.IGSTAmount; } }
        static class SaleCESSRateReader { public static decimal Get(GST_PushDataSale o) { return o.CESSRate; } }
        static class SaleCESSAmountReader { public static decimal Get(GST_PushDataSale o) { return o.CESSAmount; } }
        /// <summary>
        /// The reader exposes GoodsOrService; the row writers set the property spelled
        /// GoodsorService.
        /// </summary>
        static class SaleGoodsOrServiceReader { public static string Get(GST_PushDataSale o) { return o.GoodsOrService; } }
        static class SaleDescriptionReader { public static string Get(GST_PushDataSale o) { return o.Description; } }
        /// <summary>
        /// Quantity stays decimal from this read through to the register writers, so a fractional
        /// quantity such as 2.5 passes unchanged.
        /// </summary>
        static class SaleQuantityReader { public static decimal Get(GST_PushDataSale o) { return o.Quantity; } }
        static class SaleItemNameReader { public static string Get(GST_PushDataSale o) { return o.ItemName; } }
        static class SaleTaxableValueReader { public static decimal Get(GST_PushDataSale o) { return o.TaxableValue; } }
        static class SaleNetAmountReader { public static decimal Get(GST_PushDataSale o) { return o.NetAmount; } }
        /// <summary>
        /// SupplyType is text on the sale record, while ItemwiseSaleRepSupplyTypeWriter takes an
        /// int, so the caller must convert it between the read and the write.
        /// </summary>
        static class SaleSupplyTypeReader { public static string Get(GST_PushDataSale o) { return o.SupplyType; } }

        #endregion

        #region itemwise sale register copy (GST_ItemwiseSaleRegister_Rep)

        /// <summary>
        /// Each sale register copy writer sets one property of GST_ItemwiseSaleRegister_Rep to the
        /// value given, with no check or conversion, so callers must supply the final value.
        /// </summary>
        static class ItemwiseSaleRepHSNCodeWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, string v) { r.HSNCode = v; } }
        static class ItemwiseSaleRepCGSTRateWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CGSTRate = v; } }
        static class ItemwiseSaleRepCGSTAmountWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CGSTAmount = v; } }
        static class ItemwiseSaleRepSGSTRateWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.SGSTRate = v; } }
        static class ItemwiseSaleRepSGSTAmountWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.SGSTAmount = v; } }
        static class ItemwiseSaleRepIGSTRateWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.IGSTRate = v; } }
        static class ItemwiseSaleRepIGSTAmountWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.IGSTAmount = v; } }
        static class ItemwiseSaleRepCESSRateWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CESSRate = v; } }
        /// <summary>
        /// The target property is CessAmount (mixed case) while the rate property is CESSRate, and
        /// the sale reader above exposes CESSAmount.
        /// </summary>
        static class ItemwiseSaleRepCessAmountWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CessAmount = v; } }
        /// <summary>
        /// CompanyId and FinancialPeriod take a long, while MonthId and FinancialYear take an int,
        /// so a caller holding long month or year values must narrow them before these calls.
        /// </summary>
        static class ItemwiseSaleRepCompanyIdWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, long v) { r.CompanyId = v; } }
        static class ItemwiseSaleRepFinancialPeriodWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, long v) { r.FinancialPeriod = v; } }
        static class ItemwiseSaleRepMonthIdWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, int v) { r.MonthId = v; } }
        static class ItemwiseSaleRepFinancialYearWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, int v) { r.FinancialYear = v; } }
        /// <summary>
        /// NoOfInvoices is a short on this copy row but an int on both purchase item rows, so a
        /// count above 32767 cannot reach it without an explicit cast.
        /// </summary>
        static class ItemwiseSaleRepNoOfInvoicesWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, short v) { r.NoOfInvoices = v; } }
        static class ItemwiseSaleRepGoodsorServiceWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, string v) { r.GoodsorService = v; } }
        static class ItemwiseSaleRepDescriptionWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, string v) { r.Description = v; } }
        static class ItemwiseSaleRepQuantityWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.Quantity = v; } }
        static class ItemwiseSaleRepItemNameWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, string v) { r.ItemName = v; } }
        /// <summary>
        /// Takes the int form of the supply type; compare the string SupplyType on the sale record.
        /// </summary>
        static class ItemwiseSaleRepSupplyTypeWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, int v) { r.SupplyType = v; } }
        static class ItemwiseSaleRepTaxCategoryWriter { public static void Set(GST_ItemwiseSaleRegister_Rep r, string v) { r.TaxCategory = v; } }

        #endregion

        #region purchase record (GST_PushDataPurchase)

        /// <summary>
        /// PartyCode is a long while VendorCode is text. ErrorVendorCodeWriter takes a long,
        /// matching this reader's type.
        /// </summary>
        static class PurchasePartyCodeReader { public static long Get(GST_PushDataPurchase o) { return o.PartyCode; } }
        /// <summary>
        /// Party_GSTIN and SupplierGSTIN are two separate properties. GstinValidator's
        /// CheckValidGSTIN takes a GSTIN together with the StateCode and PANNo read below.
        /// </summary>
        static class PurchasePartyGSTINReader { public static string Get(GST_PushDataPurchase o) { return o.Party_GSTIN; } }
        static class PurchasePinCodeReader { public static string Get(GST_PushDataPurchase o) { return o.PinCode; } }
        static class PurchasePartyTypeReader { public static string Get(GST_PushDataPurchase o) { return o.PartyType; } }
        static class PurchaseEntryDocNumberReader { public static string Get(GST_PushDataPurchase o) { return o.Entry_DocNumber; } }
        static class PurchasePartyTaxPayerTypeReader { public static string Get(GST_PushDataPurchase o) { return o.Party_TaxPayerType; } }
        static class PurchaseSupplierGSTINReader { public static string Get(GST_PushDataPurchase o) { return o.SupplierGSTIN; } }
        /// <summary>
        /// VendorCode is read as a string, the same type PartyMasterVendorCodeWriter and
        /// VendorVendorCodeWriter take.
        /// </summary>
        static class PurchaseVendorCodeReader { public static string Get(GST_PushDataPurchase o) { return o.VendorCode; } }
        /// <summary>
        /// StateCode is text, the form StateCodeValidator.CheckStateCode and
        /// PartyMasterStateCodeWriter take.
        /// </summary>
        static class PurchaseStateCodeReader { public static string Get(GST_PushDataPurchase o) { return o.StateCode; } }
        static class PurchasePlaceOfSupplyReader { public static string Get(GST_PushDataPurchase o) { return o.PlaceOfSupply; } }
        static class PurchasePartyNameReader { public static string Get(GST_PushDataPurchase o) { return o.PartyName; } }
        /// <summary>
        /// IECNo is text, the same type taken by PartyMasterIECNoWriter and
        /// VendorGstinExportIdentificationNoWriter.
        /// </summary>
        static class PurchaseIECNoReader { public static string Get(GST_PushDataPurchase o) { return o.IECNo; } }
        static class PurchasePANNoReader { public static string Get(GST_PushDataPurchase o) { return o.PANNo; } }
        static class PurchaseHSNCodeReader { public static string Get(GST_PushDataPurchase o) { return o.HSNCode; } }
        /// <summary>
        /// TotalInvoiceValue and TaxableValue are decimal, matching the decimal InvoiceValue and
        /// Taxableamt writers on the item rows.
        /// </summary>
        static class PurchaseTotalInvoiceValueReader { public static decimal Get(GST_PushDataPurchase o) { return o.TotalInvoiceValue; } }
        static class PurchaseTaxableValueReader { public static decimal Get(GST_PushDataPurchase o) { return o.TaxableValue; } }
        static class PurchaseIGSTRateReader { public static decimal Get(GST_PushDataPurchase o) { return o.IGST_Rate; } }
        static class PurchaseCGSTRateReader { public static decimal Get(GST_PushDataPurchase o) { return o.CGST_Rate; } }
        static class PurchaseSGSTRateReader { public static decimal Get(GST_PushDataPurchase o) { return o.SGST_Rate; } }
        static class PurchaseCessRateReader { public static decimal Get(GST_PushDataPurchase o) { return o.Cess_Rate; } }
        /// <summary>
        /// IGST, Central_IGST, State_UTGST and the three non-cess ITC totals are int, while Cess
        /// and Total_Cess_ITC are decimal. Writing one of the int values into a decimal row
        /// property widens it implicitly with no rounding, but the record holds no fraction for
        /// these.
        /// </summary>
        static class PurchaseIGSTReader { public static int Get(GST_PushDataPurchase o) { return o.IGST; } }
        static class PurchaseCentralIGSTReader { public static int Get(GST_PushDataPurchase o) { return o.Central_IGST; } }
        static class PurchaseStateUTGSTReader { public static int Get(GST_PushDataPurchase o) { return o.State_UTGST; } }
        static class PurchaseCessReader { public static decimal Get(GST_PushDataPurchase o) { return o.Cess; } }
        static class PurchaseTotalIGSTITCReader { public static int Get(GST_PushDataPurchase o) { return o.Total_IGST_ITC; } }
        static class PurchaseTotalCentralGSTITCReader { public static int Get(GST_PushDataPurchase o) { return o.Total_CentralGST_ITC; } }
        static class PurchaseTotalStateGSTITCReader { public static int Get(GST_PushDataPurchase o) { return o.Total_StateGST_ITC; } }
        static class PurchaseTotalCessITCReader { public static decimal Get(GST_PushDataPurchase o) { return o.Total_Cess_ITC; } }
        static class PurchaseGoodsOrServiceReader { public static string Get(GST_PushDataPurchase o) { return o.GoodsOrService; } }
        /// <summary>
        /// ItemcodeUQC is text. ItemwisePurchaseUQCWriter exists for the item row, and there is no
        /// matching UQC writer for the _Rep row.
        /// </summary>
        static class PurchaseUQCReader { public static string Get(GST_PushDataPurchase o) { return o.UQC; } }
        static class PurchaseItemCodeReader { public static string Get(GST_PushDataPurchase o) { return o.ItemCode; } }
        static class PurchaseQuantityReader { public static decimal Get(GST_PushDataPurchase o) { return o.Quantity; } }
        static class PurchaseDescriptionReader { public static string Get(GST_PushDataPurchase o) { return o.Description; } }
        static class PurchaseItemNameReader { public static string Get(GST_PushDataPurchase o) { return o.ItemName; } }
        /// <summary>
        /// ITCEligibility is text and passes straight to both item rows' ITCEligibility writers.
        /// </summary>
        static class PurchaseITCEligibilityReader { public static string Get(GST_PushDataPurchase o) { return o.ITCEligibility; } }

        #endregion

        #region purchase register rows

        /// <summary>
        /// The purchase register master writers set amounts as decimal. TotalTaxAmount and
        /// TaxAmount are distinct properties that the caller fills separately.
        /// </summary>
        static class PurchaseRegisterTotalTaxAmountWriter { public static void Set(GST_2purchaseregistermaster r, decimal v) { r.TotalTaxAmount = v; } }
        static class PurchaseRegisterInvoiceValueWriter { public static void Set(GST_2purchaseregistermaster r, decimal v) { r.InvoiceValue = v; } }
        static class PurchaseRegisterTaxableValueWriter { public static void Set(GST_2purchaseregistermaster r, decimal v) { r.TaxableValue = v; } }
        static class PurchaseRegisterTaxAmountWriter { public static void Set(GST_2purchaseregistermaster r, decimal v) { r.TaxAmount = v; } }
        /// <summary>
        /// MasterId is an int, narrower than the long ids used on the item and vendor rows, so a
        /// long id must be narrowed before it is set here.
        /// </summary>
        static class PurchaseRegisterMasterIdWriter { public static void Set(GST_2purchaseregistermaster r, int v) { r.MasterId = v; } }

        /// <summary>
        /// Each item row writer sets one GST_2itemwisepurchaseregister property directly, with no
        /// conversion. The _Rep writers below take the same types field for field, but have no UQC
        /// or Description.
        /// </summary>
        static class ItemwisePurchaseHSNCodeWriter { public static void Set(GST_2itemwisepurchaseregister r, string v) { r.HSNCode = v; } }
        static class ItemwisePurchaseInvoiceValueWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.InvoiceValue = v; } }
        /// <summary>
        /// Taxableamt is the row's name for the value the purchase record holds as TaxableValue.
        /// </summary>
        static class ItemwisePurchaseTaxableamtWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.Taxableamt = v; } }
        static class ItemwisePurchaseIGSTRateWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.IGSTRate = v; } }
        static class ItemwisePurchaseIGSTAmountWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.IGSTAmount = v; } }
        static class ItemwisePurchaseCGSTRateWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.CGSTRate = v; } }
        static class ItemwisePurchaseCGSTAmountWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.CGSTAmount = v; } }
        static class ItemwisePurchaseSGSTRateWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.SGSTRate = v; } }
        static class ItemwisePurchaseSGSTAmountWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.SGSTAmount = v; } }
        static class ItemwisePurchaseCESSRateWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.CESSRate = v; } }
        static class ItemwisePurchaseCessAmountWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.CessAmount = v; } }
        static class ItemwisePurchaseCompanyIdWriter { public static void Set(GST_2itemwisepurchaseregister r, long v) { r.CompanyId = v; } }
        static class ItemwisePurchaseFinancialPeriodWriter { public static void Set(GST_2itemwisepurchaseregister r, long v) { r.FinancialPeriod = v; } }
        static class ItemwisePurchaseMonthIdWriter { public static void Set(GST_2itemwisepurchaseregister r, int v) { r.MonthId = v; } }
        static class ItemwisePurchaseFinancialYearWriter { public static void Set(GST_2itemwisepurchaseregister r, int v) { r.FinancialYear = v; } }
        /// <summary>
        /// SupplyType is an int here, as on the sale copy row, so a text supply type must be
        /// converted first.
        /// </summary>
        static class ItemwisePurchaseSupplyTypeWriter { public static void Set(GST_2itemwisepurchaseregister r, int v) { r.SupplyType = v; } }
        static class ItemwisePurchaseGoodsorServiceWriter { public static void Set(GST_2itemwisepurchaseregister r, string v) { r.GoodsorService = v; } }
        static class ItemwisePurchaseUQCWriter { public static void Set(GST_2itemwisepurchaseregister r, string v) { r.UQC = v; } }
        static class ItemwisePurchaseItemCodeWriter { public static void Set(GST_2itemwisepurchaseregister r, string v) { r.ItemCode = v; } }
        /// <summary>
        /// The count is an int on this row, not the short that the sale copy row takes.
        /// </summary>
        static class ItemwisePurchaseNoOfInvoicesWriter { public static void Set(GST_2itemwisepurchaseregister r, int v) { r.NoOfInvoices = v; } }
        static class ItemwisePurchaseQuantityWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.Quantity = v; } }
        static class ItemwisePurchaseDescriptionWriter { public static void Set(GST_2itemwisepurchaseregister r, string v) { r.Description = v; } }
        static class ItemwisePurchaseItemNameWriter { public static void Set(GST_2itemwisepurchaseregister r, string v) { r.ItemName = v; } }
        static class ItemwisePurchaseITCEligibilityWriter { public static void Set(GST_2itemwisepurchaseregister r, string v) { r.ITCEligibility = v; } }
        /// <summary>
        /// The ITC writers take decimal. The record's IGST, central and state ITC totals are int
        /// and widen implicitly, while the cess total is already decimal.
        /// </summary>
        static class ItemwisePurchaseITCIGSTWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_IGST = v; } }
        static class ItemwisePurchaseITCCGSTWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_CGST = v; } }
        static class ItemwisePurchaseITCSGSTWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_SGST = v; } }
        static class ItemwisePurchaseITCCessWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_Cess = v; } }
        static class ItemwisePurchaseGstRateWriter { public static void Set(GST_2itemwisepurchaseregister r, decimal v) { r.GstRate = v; } }

        /// <summary>
        /// These _Rep writers mirror the item row writers above with the same types, so a change to
        /// a field type on one row class affects the matching writer in both sets.
        /// </summary>
        static class ItemwisePurchaseRepHSNCodeWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.HSNCode = v; } }
        static class ItemwisePurchaseRepInvoiceValueWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.InvoiceValue = v; } }
        static class ItemwisePurchaseRepTaxableamtWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.Taxableamt = v; } }
        static class ItemwisePurchaseRepIGSTRateWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.IGSTRate = v; } }
        static class ItemwisePurchaseRepIGSTAmountWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.IGSTAmount = v; } }
        static class ItemwisePurchaseRepCGSTRateWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CGSTRate = v; } }
        static class ItemwisePurchaseRepCGSTAmountWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CGSTAmount = v; } }
        static class ItemwisePurchaseRepSGSTRateWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.SGSTRate = v; } }
        static class ItemwisePurchaseRepSGSTAmountWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.SGSTAmount = v; } }
        static class ItemwisePurchaseRepCESSRateWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CESSRate = v; } }
        static class ItemwisePurchaseRepCessAmountWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CessAmount = v; } }
        static class ItemwisePurchaseRepCompanyIdWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, long v) { r.CompanyId = v; } }
        static class ItemwisePurchaseRepFinancialPeriodWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, long v) { r.FinancialPeriod = v; } }
        static class ItemwisePurchaseRepMonthIdWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.MonthId = v; } }
        static class ItemwisePurchaseRepFinancialYearWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.FinancialYear = v; } }
        static class ItemwisePurchaseRepSupplyTypeWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.SupplyType = v; } }
        static class ItemwisePurchaseRepGoodsorServiceWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.GoodsorService = v; } }
        static class ItemwisePurchaseRepItemCodeWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.ItemCode = v; } }
        static class ItemwisePurchaseRepNoOfInvoicesWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.NoOfInvoices = v; } }
        static class ItemwisePurchaseRepQuantityWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.Quantity = v; } }
        /// <summary>
        /// ItemName is set on this row, but there is no Description writer for it, unlike the item
        /// row.
        /// </summary>
        static class ItemwisePurchaseRepItemNameWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.ItemName = v; } }
        static class ItemwisePurchaseRepITCEligibilityWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.ITCEligibility = v; } }
        static class ItemwisePurchaseRepITCIGSTWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_IGST = v; } }
        static class ItemwisePurchaseRepITCCGSTWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_CGST = v; } }
        static class ItemwisePurchaseRepITCSGSTWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_SGST = v; } }
        static class ItemwisePurchaseRepITCCessWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_Cess = v; } }
        static class ItemwisePurchaseRepGstRateWriter { public static void Set(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.GstRate = v; } }

        #endregion

        #region party master and vendor masters

        /// <summary>
        /// The party master writers all take text except GST_RegTypeId, which takes an int.
        /// </summary>
        static class PartyMasterVendorCodeWriter { public static void Set(GST_PushPartyMaster p, string v) { p.VendorCode = v; } }
        static class PartyMasterGSTINWriter { public static void Set(GST_PushPartyMaster p, string v) { p.GSTIN = v; } }
        static class PartyMasterLedgerNameWriter { public static void Set(GST_PushPartyMaster p, string v) { p.LedgerName = v; } }
        static class PartyMasterStateCodeWriter { public static void Set(GST_PushPartyMaster p, string v) { p.StateCode = v; } }
        static class PartyMasterIECNoWriter { public static void Set(GST_PushPartyMaster p, string v) { p.IECNo = v; } }
        static class PartyMasterPINCODEWriter { public static void Set(GST_PushPartyMaster p, string v) { p.PINCODE = v; } }
        static class PartyMasterGSTRegTypeIdWriter { public static void Set(GST_PushPartyMaster p, int v) { p.GST_RegTypeId = v; } }

        /// <summary>
        /// The vendor master writers set names and codes as text. VendorTaxType is an int.
        /// </summary>
        static class VendorPartyNameWriter { public static void Set(gst_VendorMaster v, string value) { v.PartyName = value; } }
        static class VendorLedgerNameWriter { public static void Set(gst_VendorMaster v, string value) { v.LedgerName = value; } }
        static class VendorVendorCodeWriter { public static void Set(gst_VendorMaster v, string value) { v.VendorCode = value; } }
        static class VendorVendorTaxTypeWriter { public static void Set(gst_VendorMaster v, int value) { v.VendorTaxType = value; } }
        /// <summary>
        /// Takes a decimal and narrows it with Convert.ToInt32, which rounds halves to even: 1.5
        /// gives 2, 2.5 gives 2, 2.6 gives 3. A value outside the int range throws
        /// OverflowException.
        /// </summary>
        static class VendorVendorTypeWriter { public static void Set(gst_VendorMaster v, decimal value) { v.VendorType = Convert.ToInt32(value); } }

        /// <summary>
        /// The GSTIN master rows link to their vendor master through the long VendorMasterID, while
        /// the GSTIN type and registration type ids are ints.
        /// </summary>
        static class VendorGstinPANWriter { public static void Set(gst_vendorGSTINMaster g, string value) { g.PAN = value; } }
        static class VendorGstinVendorMasterIDWriter { public static void Set(gst_vendorGSTINMaster g, long value) { g.VendorMasterID = value; } }
        static class VendorGstinGSTINTypeIDWriter { public static void Set(gst_vendorGSTINMaster g, int value) { g.GSTINTypeID = value; } }
        static class VendorGstinGSTINRegisteredTypeIDWriter { public static void Set(gst_vendorGSTINMaster g, int value) { g.GSTINRegisteredTypeID = value; } }
        static class VendorGstinGSTINWriter { public static void Set(gst_vendorGSTINMaster g, string value) { g.GSTIN = value; } }
        /// <summary>
        /// ExportIdentificationNo is text, the same type as the IECNo read from the purchase
        /// record.
        /// </summary>
        static class VendorGstinExportIdentificationNoWriter { public static void Set(gst_vendorGSTINMaster g, string value) { g.ExportIdentificationNo = value; } }

        /// <summary>
        /// A unit row carries two long ids, VendorID and VendorGSTINMasterID, one from each of the
        /// two vendor masters above, set by separate writers.
        /// </summary>
        static class VendorUnitUnitNameWriter { public static void Set(gst_VendorUnitMaster u, string value) { u.UnitName = value; } }
        static class VendorUnitVendorIDWriter { public static void Set(gst_VendorUnitMaster u, long value) { u.VendorID = value; } }
        static class VendorUnitVendorGSTINMasterIDWriter { public static void Set(gst_VendorUnitMaster u, long value) { u.VendorGSTINMasterID = value; } }

        #endregion

        #region steps of this class

        /// <summary>
        /// Each step wrapper takes the GST_PushData_BLL instance first, forwards the remaining
        /// arguments unchanged to the instance method of the same name, and returns that method's
        /// result as is.
        /// </summary>
        static class GstinValidator { public static bool CheckValidGSTIN(GST_PushData_BLL b, string gstin, string stateCode, string panNo) { return b.CheckValidGSTIN(gstin, stateCode, panNo); } }
        static class StateCodeValidator { public static bool CheckStateCode(GST_PushData_BLL b, string stateCode) { return b.CheckStateCode(stateCode); } }
        /// <summary>
        /// The isAutoGen flag and the party master id pass through unchanged, and the bool outcome
        /// of the save is returned.
        /// </summary>
        static class PartyStandardSaver { public static bool SavePartyStandard(GST_PushData_BLL b, GST_PushPartyMaster p, long partyMasterId, bool isAutoGen) { return b.SavePartyStandard(p, partyMasterId, isAutoGen); } }
        /// <summary>
        /// Takes both the party master id and the vendor master id, in that order, after the party
        /// record.
        /// </summary>
        static class PartyLevelUnitSaver { public static bool SavePartyLevelUnit(GST_PushData_BLL b, GST_PushPartyMaster p, long partyMasterId, long vendorMasterId, bool isAutoGen) { return b.SavePartyLevelUnit(p, partyMasterId, vendorMasterId, isAutoGen); } }
        /// <summary>
        /// Returns the int that ValidatePurchaseData gives without interpreting it.
        /// </summary>
        static class PurchaseDataValidator { public static int ValidatePurchaseData(GST_PushData_BLL b, GST_PushDataPurchase o) { return b.ValidatePurchaseData(o); } }
        /// <summary>
        /// The Add wrappers take no arguments beyond the instance and return nothing, so what each
        /// one adds depends only on state the instance holds or reaches.
        /// </summary>
        static class ItemwiseSaleRepAdder { public static void AddGST_ItemwiseSaleRegister_Rep(GST_PushData_BLL b) { b.AddGST_ItemwiseSaleRegister_Rep(); } }
        static class ItemwisePurchaseAdder { public static void AddGST_ItemwisePurchaseRegister(GST_PushData_BLL b) { b.AddGST_ItemwisePurchaseRegister(); } }
        static class ItemwisePurchaseRepAdder { public static void AddGST_ItemwisePurchaseRegister_Rep(GST_PushData_BLL b) { b.AddGST_ItemwisePurchaseRegister_Rep(); } }
        static class PurchaseRegisterMasterAdder { public static void AddGST_PurchaseRegisterMaster(GST_PushData_BLL b) { b.AddGST_PurchaseRegisterMaster(); } }
        static class PurchaseRegisterRecordAdder { public static void AddPurchaseRegisterRecord(GST_PushData_BLL b) { b.AddPurchaseRegisterRecord(); } }
        static class PurchaseRegisterMasterRepAdder { public static void AddGST_PurchaseRegisterMaster_Rep(GST_PushData_BLL b) { b.AddGST_PurchaseRegisterMaster_Rep(); } }
        static class PurchaseRegisterRecordRepAdder { public static void AddPurchaseRegisterRecord_Rep(GST_PushData_BLL b) { b.AddPurchaseRegisterRecord_Rep(); } }
        static class VendorMasterAdder { public static void AddGST_VendorMaster(GST_PushData_BLL b) { b.AddGST_VendorMaster(); } }
        static class VendorGstinMasterAdder { public static void AddGST_VendorGSTINMaster(GST_PushData_BLL b) { b.AddGST_VendorGSTINMaster(); } }
        static class VendorUnitMasterAdder { public static void AddGST_VendorUNITMaster(GST_PushData_BLL b) { b.AddGST_VendorUNITMaster(); } }
        static class PartyMasterRecordAdder { public static void AddPartyMasterRecord(GST_PushData_BLL b) { b.AddPartyMasterRecord(); } }
        /// <summary>
        /// The out parameter is filled by InsertPartyMaster and handed straight back to the caller
        /// along with the bool result.
        /// </summary>
        static class PartyMasterInserter { public static bool InsertPartyMaster(GST_PushData_BLL b, out BrasatiaException.BrasatiaException webexception) { return b.InsertPartyMaster(out webexception); } }

        #endregion

        #region server object

        /// <summary>Saves the queued sale register copy rows (masters with their item rows).</summary>
        static class SaleRegisterCopySaver
        {
            /// <summary>
            /// Passes the caller's serialized bytes to
            /// SaleRegisterMaster_DALC_InsertSaleRegisterMaster. It then converts the exception
            /// that comes back through ExceptionCarrier.AsBrasatia, so the caller's ref parameter
            /// sees the state after the call.
            /// </summary>
            public static bool InsertSaleRegisterMaster(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                // A local of the WebtelException type is needed because a ref argument must match
                // the parameter type exactly. The caller's BrasatiaException is converted to that
                // type here.
                WebtelException.WebtelException e = webexception;
                // Unlike PurchaseRegisterUpload.Send, this neither selects a database nor closes
                // the connection, so the save uses whatever database the remote client was last
                // set to.
                bool result = remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMaster(bData, ref e);
                // Runs whether the call returned true or false, so the exception state is handed
                // back after a failed save as well as after a successful one.
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }

        /// <summary>Sends the queued purchase register records (PartyChildren) to the GSTR-2 purchase register.</summary>
        static class PartyChildrenUpload
        {
            /// <summary>
            /// Hands the instance's PartyChildren list to PurchaseRegisterUpload.Send, so these
            /// records go through the same serialize, select, save and close sequence as
            /// SaleChildren.
            /// </summary>
            public static bool Send(GST_PushData_BLL b, out BrasatiaException.BrasatiaException webexception)
            {
                return PurchaseRegisterUpload.Send(b, b.PartyChildren, out webexception);
            }
        }

        /// <summary>Sends the queued purchase register copy records (SaleChildren) the same way.</summary>
        static class SaleChildrenUpload
        {
            /// <summary>
            /// Passes SaleChildren in place of PartyChildren; everything else matches
            /// PartyChildrenUpload.
            /// </summary>
            public static bool Send(GST_PushData_BLL b, out BrasatiaException.BrasatiaException webexception)
            {
                return PurchaseRegisterUpload.Send(b, b.SaleChildren, out webexception);
            }
        }

        /// <summary>
        /// Shared by both upload wrappers: the record list decides what is saved, and the
        /// instance's remoteClient carries the connection.
        /// </summary>
        static class PurchaseRegisterUpload
        {
            /// <summary>
            /// Serializes the records and hands them to the server's GSTR-2 purchase register save
            /// (GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster) on the client database.
            /// </summary>
            public static bool Send(GST_PushData_BLL b, List<EntityPChild> records, out BrasatiaException.BrasatiaException webexception)
            {
                // An out parameter must be assigned before it can be passed by ref below. A fresh
                // object also means no earlier error state reaches the server call.
                webexception = new BrasatiaException.BrasatiaException();
                // Serializing first means a serialization failure happens before any database is
                // selected or the connection is used.
                byte[] buffer = EntityListSerializer.Serialize(records);
                // Selecting ClientDBName before the insert points the remote client at the client
                // database; without it the save would go to whichever database the client last
                // used.
                DatabaseSelector.SelectDatabase(b.remoteClient, bll_UtilFunction.ClientDBName);
                // The server call may fill or replace the ref exception, and that value reaches
                // the caller through the out parameter whatever the bool result.
                bool result = b.remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(buffer, ref webexception);
                // Closes the connection after each upload, so the next Send selects the database
                // again rather than relying on this one.
                ConnectionCloser.CloseConnection(b.remoteClient);
                return result;
            }
        }

        #endregion
    }
}
