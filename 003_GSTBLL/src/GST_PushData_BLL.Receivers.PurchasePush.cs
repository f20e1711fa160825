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
        static class TextConverter { public static string edr(object value) { return Utility.ConvertString(value); } }
        /// <summary>The number the value holds (0 when none).</summary>
        static class DecimalConverter { public static decimal gem(object value) { return Utility.ConvertDecimal(value); } }
        /// <summary>The number of characters of the text (Len: 0 for null), as the length rules of the push count them.</summary>
        static class IntConverter { public static int eil(string value) { return value == null ? 0 : value.Length; } }
        static class Marker238 { public static string hut(string value) { return value.ToUpper(); } }
        static class Marker427 { public static int ijh(string value) { return Utility.ConvertInt(value); } }
        static class Holder313 { public static bool jiw(decimal left, decimal right) { return left > right; } }
        static class Holder133 { public static long iva(double value) { return Convert.ToInt64(value); } }
        static class Holder201 { public static DateTime jag() { return DateTime.Now; } }
        static class Holder087 { public static string irm(ref DateTime value) { return value.ToString(); } }
        /// <summary>Number of child rows queued in the record (0 while nothing is pending).</summary>
        static class Marker232 { public static int huh(EntityPChild row) { return row.ChildEntityList.Count; } }

        #endregion

        #region log and exception

        static class Holder025 { public static void imr(string message) { GSTDALC.Log.getLoginLog7(message); } }
        static class Holder111 { public static string iti(BrasatiaException.BrasatiaException e) { return e.Message; } }
        /// <summary>The id the last save handed back.</summary>
        static class Holder135 { public static double ive(BrasatiaException.BrasatiaException e) { return e.ReturnValue; } }

        #endregion

        #region error list

        static class SingletonHolder389 { public static void kwk(Push_ErrorList e, string value) { e.ErrorDescription = value; } }
        static class ErrorReferenceSetter { public static void ewz(Push_ErrorList e, string value) { e.DocNumber = value; } }
        static class Holder301 { public static void jhy(Push_ErrorList e, long value) { e.VendorCode = Convert.ToString(value); } }
        static class ErrorDetailSetter { public static void enl(Push_ErrorList e, string value) { e.ErrorMsg = value; } }

        #endregion

        #region sale record (GST_PushDataSale)

        static class SaleFieldReader1 { public static string esf(GST_PushDataSale o) { return o.HSNCode; } }
        static class Marker365 { public static decimal ien(GST_PushDataSale o) { return o.CGSTRate; } }
        static class SingletonHolder187 { public static decimal kgw(GST_PushDataSale o) { return o.CGSTAmount; } }
        static class Marker303 { public static decimal hzt(GST_PushDataSale o) { return o.SGSTRate; } }
        static class SingletonHolder031 { public static decimal juw(GST_PushDataSale o) { return o.SGSTAmount; } }
        static class Marker241 { public static decimal huz(GST_PushDataSale o) { return o.IGSTRate; } }
        static class SaleFieldReader2 { public static decimal fgz(GST_PushDataSale o) { return o.IGSTAmount; } }
        static class Marker179 { public static decimal hqf(GST_PushDataSale o) { return o.CESSRate; } }
        static class SaleFieldReader3 { public static decimal flr(GST_PushDataSale o) { return o.CESSAmount; } }
        static class SaleFieldReader4 { public static string gnx(GST_PushDataSale o) { return o.GoodsOrService; } }
        static class SaleFieldReader5 { public static string gjf(GST_PushDataSale o) { return o.Description; } }
        static class SaleFieldReader6 { public static decimal fcl(GST_PushDataSale o) { return o.Quantity; } }
        static class SaleFieldReader7 { public static string esx(GST_PushDataSale o) { return o.ItemName; } }
        static class SaleFieldReader8 { public static decimal fzu(GST_PushDataSale o) { return o.TaxableValue; } }
        static class Marker117 { public static decimal hll(GST_PushDataSale o) { return o.NetAmount; } }
        static class SingletonHolder025 { public static string juk(GST_PushDataSale o) { return o.SupplyType; } }

        #endregion

        #region itemwise sale register copy (GST_ItemwiseSaleRegister_Rep)

        static class Holder266 { public static void jfg(GST_ItemwiseSaleRegister_Rep r, string v) { r.HSNCode = v; } }
        static class Holder263 { public static void jfa(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CGSTRate = v; } }
        static class Holder260 { public static void jeu(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CGSTAmount = v; } }
        static class Holder257 { public static void jeo(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.SGSTRate = v; } }
        static class Holder254 { public static void jei(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.SGSTAmount = v; } }
        static class Holder251 { public static void jec(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.IGSTRate = v; } }
        static class Holder248 { public static void jdw(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.IGSTAmount = v; } }
        static class Holder245 { public static void jdq(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CESSRate = v; } }
        static class SingletonHolder1122 { public static void lir(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.CessAmount = v; } }
        static class SingletonHolder392 { public static void kwq(GST_ItemwiseSaleRegister_Rep r, long v) { r.CompanyId = v; } }
        static class SingletonHolder236 { public static void kkq(GST_ItemwiseSaleRegister_Rep r, long v) { r.FinancialPeriod = v; } }
        static class SingletonHolder080 { public static void jyq(GST_ItemwiseSaleRegister_Rep r, int v) { r.MonthId = v; } }
        static class Holder362 { public static void jmq(GST_ItemwiseSaleRegister_Rep r, int v) { r.FinancialYear = v; } }
        static class Holder242 { public static void jdk(GST_ItemwiseSaleRegister_Rep r, short v) { r.NoOfInvoices = v; } }
        static class Holder239 { public static void jde(GST_ItemwiseSaleRegister_Rep r, string v) { r.GoodsorService = v; } }
        static class Holder236 { public static void jcy(GST_ItemwiseSaleRegister_Rep r, string v) { r.Description = v; } }
        static class Holder233 { public static void jcs(GST_ItemwiseSaleRegister_Rep r, decimal v) { r.Quantity = v; } }
        static class Holder230 { public static void jcm(GST_ItemwiseSaleRegister_Rep r, string v) { r.ItemName = v; } }
        static class Holder227 { public static void jcg(GST_ItemwiseSaleRegister_Rep r, int v) { r.SupplyType = v; } }
        static class Holder224 { public static void jca(GST_ItemwiseSaleRegister_Rep r, string v) { r.TaxCategory = v; } }

        #endregion

        #region purchase record (GST_PushDataPurchase)

        static class Holder296 { public static long jho(GST_PushDataPurchase o) { return o.PartyCode; } }
        static class Holder389 { public static string jos(GST_PushDataPurchase o) { return o.Party_GSTIN; } }
        static class Holder395 { public static string jpe(GST_PushDataPurchase o) { return o.PinCode; } }
        static class Holder416 { public static string jqu(GST_PushDataPurchase o) { return o.PartyType; } }
        static class Holder206 { public static string jaq(GST_PushDataPurchase o) { return o.Entry_DocNumber; } }
        static class Holder413 { public static string jqo(GST_PushDataPurchase o) { return o.Party_TaxPayerType; } }
        static class Holder410 { public static string jqi(GST_PushDataPurchase o) { return o.SupplierGSTIN; } }
        static class Holder404 { public static string jpw(GST_PushDataPurchase o) { return o.VendorCode; } }
        static class SingletonHolder083 { public static string jyw(GST_PushDataPurchase o) { return o.StateCode; } }
        static class Holder377 { public static string jnu(GST_PushDataPurchase o) { return o.PlaceOfSupply; } }
        static class SingletonHolder395 { public static string kww(GST_PushDataPurchase o) { return o.PartyName; } }
        static class Holder386 { public static string jom(GST_PushDataPurchase o) { return o.IECNo; } }
        static class Holder428 { public static string jrs(GST_PushDataPurchase o) { return o.PANNo; } }
        static class Holder380 { public static string joa(GST_PushDataPurchase o) { return o.HSNCode; } }
        static class SingletonHolder011 { public static decimal jti(GST_PushDataPurchase o) { return o.TotalInvoiceValue; } }
        static class SingletonHolder008 { public static decimal jtc(GST_PushDataPurchase o) { return o.TaxableValue; } }
        static class SingletonHolder095 { public static decimal jzu(GST_PushDataPurchase o) { return o.IGST_Rate; } }
        static class SingletonHolder098 { public static decimal kaa(GST_PushDataPurchase o) { return o.CGST_Rate; } }
        static class Holder209 { public static decimal jaw(GST_PushDataPurchase o) { return o.SGST_Rate; } }
        static class SingletonHolder170 { public static decimal kfo(GST_PushDataPurchase o) { return o.Cess_Rate; } }
        static class SingletonHolder005 { public static int jsw(GST_PushDataPurchase o) { return o.IGST; } }
        static class SingletonHolder002 { public static int jsq(GST_PushDataPurchase o) { return o.Central_IGST; } }
        static class Holder437 { public static int jsk(GST_PushDataPurchase o) { return o.State_UTGST; } }
        static class Holder434 { public static decimal jse(GST_PushDataPurchase o) { return o.Cess; } }
        static class SingletonHolder401 { public static int kxi(GST_PushDataPurchase o) { return o.Total_IGST_ITC; } }
        static class SingletonHolder245 { public static int kli(GST_PushDataPurchase o) { return o.Total_CentralGST_ITC; } }
        static class SingletonHolder089 { public static int jzi(GST_PushDataPurchase o) { return o.Total_StateGST_ITC; } }
        static class Holder371 { public static decimal jni(GST_PushDataPurchase o) { return o.Total_Cess_ITC; } }
        static class SingletonHolder146 { public static string kds(GST_PushDataPurchase o) { return o.GoodsOrService; } }
        static class SingletonHolder140 { public static string kdg(GST_PushDataPurchase o) { return o.UQC; } }
        static class SingletonHolder134 { public static string kcu(GST_PushDataPurchase o) { return o.ItemCode; } }
        static class SingletonHolder125 { public static decimal kcc(GST_PushDataPurchase o) { return o.Quantity; } }
        static class SingletonHolder119 { public static string kbq(GST_PushDataPurchase o) { return o.Description; } }
        static class SingletonHolder398 { public static string kxc(GST_PushDataPurchase o) { return o.ItemName; } }
        static class SingletonHolder086 { public static string jzc(GST_PushDataPurchase o) { return o.ITCEligibility; } }

        #endregion

        #region purchase register rows

        static class Holder293 { public static void jhi(GST_2purchaseregistermaster r, decimal v) { r.TotalTaxAmount = v; } }
        static class Holder290 { public static void jhc(GST_2purchaseregistermaster r, decimal v) { r.InvoiceValue = v; } }
        static class Holder287 { public static void jgw(GST_2purchaseregistermaster r, decimal v) { r.TaxableValue = v; } }
        static class Holder284 { public static void jgq(GST_2purchaseregistermaster r, decimal v) { r.TaxAmount = v; } }
        static class Holder281 { public static void jgk(GST_2purchaseregistermaster r, int v) { r.MasterId = v; } }

        static class SingletonHolder272 { public static void knk(GST_2itemwisepurchaseregister r, string v) { r.HSNCode = v; } }
        static class SingletonHolder269 { public static void kne(GST_2itemwisepurchaseregister r, decimal v) { r.InvoiceValue = v; } }
        static class SingletonHolder266 { public static void kmy(GST_2itemwisepurchaseregister r, decimal v) { r.Taxableamt = v; } }
        static class SingletonHolder263 { public static void kms(GST_2itemwisepurchaseregister r, decimal v) { r.IGSTRate = v; } }
        static class SingletonHolder260 { public static void kmm(GST_2itemwisepurchaseregister r, decimal v) { r.IGSTAmount = v; } }
        static class SingletonHolder257 { public static void kmg(GST_2itemwisepurchaseregister r, decimal v) { r.CGSTRate = v; } }
        static class SingletonHolder254 { public static void kma(GST_2itemwisepurchaseregister r, decimal v) { r.CGSTAmount = v; } }
        static class SingletonHolder251 { public static void klu(GST_2itemwisepurchaseregister r, decimal v) { r.SGSTRate = v; } }
        static class Holder212 { public static void jbc(GST_2itemwisepurchaseregister r, decimal v) { r.SGSTAmount = v; } }
        static class SingletonHolder167 { public static void kfi(GST_2itemwisepurchaseregister r, decimal v) { r.CESSRate = v; } }
        static class SingletonHolder164 { public static void kfc(GST_2itemwisepurchaseregister r, decimal v) { r.CessAmount = v; } }
        static class SingletonHolder161 { public static void kew(GST_2itemwisepurchaseregister r, long v) { r.CompanyId = v; } }
        static class SingletonHolder158 { public static void keq(GST_2itemwisepurchaseregister r, long v) { r.FinancialPeriod = v; } }
        static class SingletonHolder155 { public static void kek(GST_2itemwisepurchaseregister r, int v) { r.MonthId = v; } }
        static class SingletonHolder152 { public static void kee(GST_2itemwisepurchaseregister r, int v) { r.FinancialYear = v; } }
        static class SingletonHolder149 { public static void kdy(GST_2itemwisepurchaseregister r, int v) { r.SupplyType = v; } }
        static class SingletonHolder143 { public static void kdm(GST_2itemwisepurchaseregister r, string v) { r.GoodsorService = v; } }
        static class SingletonHolder137 { public static void kda(GST_2itemwisepurchaseregister r, string v) { r.UQC = v; } }
        static class SingletonHolder131 { public static void kco(GST_2itemwisepurchaseregister r, string v) { r.ItemCode = v; } }
        static class SingletonHolder128 { public static void kci(GST_2itemwisepurchaseregister r, int v) { r.NoOfInvoices = v; } }
        static class SingletonHolder122 { public static void kbw(GST_2itemwisepurchaseregister r, decimal v) { r.Quantity = v; } }
        static class SingletonHolder1182 { public static void ljd(GST_2itemwisepurchaseregister r, string v) { r.Description = v; } }
        static class SingletonHolder242 { public static void klc(GST_2itemwisepurchaseregister r, string v) { r.ItemName = v; } }
        static class Holder368 { public static void jnc(GST_2itemwisepurchaseregister r, string v) { r.ITCEligibility = v; } }
        static class SingletonHolder116 { public static void kbk(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_IGST = v; } }
        static class SingletonHolder113 { public static void kbe(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_CGST = v; } }
        static class SingletonHolder110 { public static void kay(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_SGST = v; } }
        static class SingletonHolder104 { public static void kam(GST_2itemwisepurchaseregister r, decimal v) { r.ITC_Cess = v; } }
        static class SingletonHolder014 { public static void jto(GST_2itemwisepurchaseregister r, decimal v) { r.GstRate = v; } }

        static class SingletonHolder428 { public static void kzk(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.HSNCode = v; } }
        static class SingletonHolder425 { public static void kze(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.InvoiceValue = v; } }
        static class SingletonHolder422 { public static void kyy(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.Taxableamt = v; } }
        static class SingletonHolder419 { public static void kys(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.IGSTRate = v; } }
        static class SingletonHolder416 { public static void kym(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.IGSTAmount = v; } }
        static class SingletonHolder413 { public static void kyg(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CGSTRate = v; } }
        static class SingletonHolder410 { public static void kya(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CGSTAmount = v; } }
        static class SingletonHolder407 { public static void kxu(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.SGSTRate = v; } }
        static class Holder215 { public static void jbi(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.SGSTAmount = v; } }
        static class SingletonHolder326 { public static void kro(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CESSRate = v; } }
        static class SingletonHolder323 { public static void kri(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.CessAmount = v; } }
        static class SingletonHolder320 { public static void krc(GST_2ItemwisePurchaseRegister_Rep r, long v) { r.CompanyId = v; } }
        static class SingletonHolder317 { public static void kqw(GST_2ItemwisePurchaseRegister_Rep r, long v) { r.FinancialPeriod = v; } }
        static class SingletonHolder314 { public static void kqq(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.MonthId = v; } }
        static class SingletonHolder311 { public static void kqk(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.FinancialYear = v; } }
        static class SingletonHolder308 { public static void kqe(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.SupplyType = v; } }
        static class SingletonHolder305 { public static void kpy(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.GoodsorService = v; } }
        static class SingletonHolder302 { public static void kps(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.ItemCode = v; } }
        static class SingletonHolder299 { public static void kpm(GST_2ItemwisePurchaseRegister_Rep r, int v) { r.NoOfInvoices = v; } }
        static class SingletonHolder296 { public static void kpg(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.Quantity = v; } }
        static class SingletonHolder293 { public static void kpa(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.ItemName = v; } }
        static class SingletonHolder290 { public static void kou(GST_2ItemwisePurchaseRegister_Rep r, string v) { r.ITCEligibility = v; } }
        static class SingletonHolder287 { public static void koo(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_IGST = v; } }
        static class SingletonHolder284 { public static void koi(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_CGST = v; } }
        static class SingletonHolder281 { public static void koc(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_SGST = v; } }
        static class SingletonHolder278 { public static void knw(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.ITC_Cess = v; } }
        static class SingletonHolder275 { public static void knq(GST_2ItemwisePurchaseRegister_Rep r, decimal v) { r.GstRate = v; } }

        #endregion

        #region party master and vendor masters

        static class Holder398 { public static void jpq(GST_PushPartyMaster p, string v) { p.VendorCode = v; } }
        static class SingletonHolder1152 { public static void lix(GST_PushPartyMaster p, string v) { p.GSTIN = v; } }
        static class SingletonHolder239 { public static void kkw(GST_PushPartyMaster p, string v) { p.LedgerName = v; } }
        static class Holder365 { public static void jmw(GST_PushPartyMaster p, string v) { p.StateCode = v; } }
        static class Holder401 { public static void jpk(GST_PushPartyMaster p, string v) { p.IECNo = v; } }
        static class Holder392 { public static void joy(GST_PushPartyMaster p, string v) { p.PINCODE = v; } }
        static class Holder383 { public static void jog(GST_PushPartyMaster p, int v) { p.GST_RegTypeId = v; } }

        static class VendorFieldWriter { public static void emz(gst_VendorMaster v, string value) { v.PartyName = value; } }
        static class Marker226 { public static void htv(gst_VendorMaster v, string value) { v.LedgerName = value; } }
        static class Marker164 { public static void hpb(gst_VendorMaster v, string value) { v.VendorCode = value; } }
        static class Marker102 { public static void hkh(gst_VendorMaster v, int value) { v.VendorTaxType = value; } }
        static class Marker350 { public static void idj(gst_VendorMaster v, decimal value) { v.VendorType = Convert.ToInt32(value); } }

        static class GstinFieldWriter1 { public static void gwd(gst_vendorGSTINMaster g, string value) { g.PAN = value; } }
        static class GstinFieldWriter2 { public static void fyq(gst_vendorGSTINMaster g, long value) { g.VendorMasterID = value; } }
        static class GstinFieldWriter3 { public static void fty(gst_vendorGSTINMaster g, int value) { g.GSTINTypeID = value; } }
        static class GstinFieldWriter4 { public static void fpg(gst_vendorGSTINMaster g, int value) { g.GSTINRegisteredTypeID = value; } }
        static class SingletonHolder0482 { public static void lds(gst_vendorGSTINMaster g, string value) { g.GSTIN = value; } }
        static class SingletonHolder172 { public static void kfs(gst_vendorGSTINMaster g, string value) { g.ExportIdentificationNo = value; } }

        static class UnitFieldWriter { public static void dyl(gst_VendorUnitMaster u, string value) { u.UnitName = value; } }
        static class Holder203 { public static void jak(gst_VendorUnitMaster u, long value) { u.VendorID = value; } }
        static class Holder131 { public static void iuw(gst_VendorUnitMaster u, long value) { u.VendorGSTINMasterID = value; } }

        #endregion

        #region steps of this class

        static class NumericChecker { public static bool dyx(GST_PushData_BLL b, string gstin, string stateCode, string panNo) { return b.CheckValidGSTIN(gstin, stateCode, panNo); } }
        static class CodeValidator { public static bool enf(GST_PushData_BLL b, string stateCode) { return b.CheckStateCode(stateCode); } }
        static class Holder093 { public static bool iry(GST_PushData_BLL b, GST_PushPartyMaster p, long partyMasterId, bool isAutoGen) { return b.SavePartyStandard(p, partyMasterId, isAutoGen); } }
        static class Holder091 { public static bool iru(GST_PushData_BLL b, GST_PushPartyMaster p, long partyMasterId, long vendorMasterId, bool isAutoGen) { return b.SavePartyLevelUnit(p, partyMasterId, vendorMasterId, isAutoGen); } }
        static class SingletonHolder101 { public static int kag(GST_PushData_BLL b, GST_PushDataPurchase o) { return b.ValidatePurchaseData(o); } }
        static class Holder221 { public static void jbu(GST_PushData_BLL b) { b.AddGST_ItemwiseSaleRegister_Rep(); } }
        static class Holder431 { public static void jry(GST_PushData_BLL b) { b.AddGST_ItemwisePurchaseRegister(); } }
        static class SingletonHolder1212 { public static void ljj(GST_PushData_BLL b) { b.AddGST_ItemwisePurchaseRegister_Rep(); } }
        static class Holder278 { public static void jge(GST_PushData_BLL b) { b.AddGST_PurchaseRegisterMaster(); } }
        static class Holder275 { public static void jfy(GST_PushData_BLL b) { b.AddPurchaseRegisterRecord(); } }
        static class Holder272 { public static void jfs(GST_PushData_BLL b) { b.AddGST_PurchaseRegisterMaster_Rep(); } }
        static class Holder269 { public static void jfm(GST_PushData_BLL b) { b.AddPurchaseRegisterRecord_Rep(); } }
        static class Marker040 { public static void hfn(GST_PushData_BLL b) { b.AddGST_VendorMaster(); } }
        static class SingletonHolder016 { public static void jts(GST_PushData_BLL b) { b.AddGST_VendorGSTINMaster(); } }
        static class Holder117 { public static void itu(GST_PushData_BLL b) { b.AddGST_VendorUNITMaster(); } }
        static class Holder115 { public static void itq(GST_PushData_BLL b) { b.AddPartyMasterRecord(); } }
        static class Holder113 { public static bool itm(GST_PushData_BLL b, out BrasatiaException.BrasatiaException webexception) { return b.InsertPartyMaster(out webexception); } }

        #endregion

        #region server object

        /// <summary>Saves the queued sale register copy rows (masters with their item rows).</summary>
        static class Marker122
        {
            public static bool hlv(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = webexception;
                bool result = remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMaster(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }

        /// <summary>Sends the queued purchase register records (PartyChildren) to the GSTR-2 purchase register.</summary>
        static class Marker046
        {
            public static bool hfz(GST_PushData_BLL b, out BrasatiaException.BrasatiaException webexception)
            {
                return PurchaseRegisterUpload.Send(b, b.PartyChildren, out webexception);
            }
        }

        /// <summary>Sends the queued purchase register copy records (SaleChildren) the same way.</summary>
        static class SecondaryUploadStep
        {
            public static bool hbh(GST_PushData_BLL b, out BrasatiaException.BrasatiaException webexception)
            {
                return PurchaseRegisterUpload.Send(b, b.SaleChildren, out webexception);
            }
        }

        static class PurchaseRegisterUpload
        {
            /// <summary>
            /// Serializes the records and hands them to the server's GSTR-2 purchase register save
            /// (GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster) on the client database.
            /// </summary>
            public static bool Send(GST_PushData_BLL b, List<EntityPChild> records, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                byte[] buffer = EntityListSerializer.Serialize(records);
                DatabaseSelector.SelectDatabase(b.remoteClient, bll_UtilFunction.ClientDBName);
                bool result = b.remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(buffer, ref webexception);
                ConnectionCloser.CloseConnection(b.remoteClient);
                return result;
            }
        }

        #endregion
    }
}
