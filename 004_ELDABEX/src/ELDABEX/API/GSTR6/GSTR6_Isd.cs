/*
 * Plain Newtonsoft.Json data shapes for distribution lists, refund claims, late fees and credit
 * summaries. InputServiceDistributor holds two lists, elglst and inelglst. Each entry in them
 * pairs a type, a counterparty and a state code with its own document list. GSTR6_RefClaim,
 * GSTR6_Latefee and GSTR6_CreditMismatch each carry error_msg and error_cd beside their amounts,
 * and GSTR6_CreditMismatch nests two five-field tax breakdowns. No class computes or checks
 * anything. Amounts are doubles that start at 0, and every reference member starts null because
 * every constructor is empty.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR6
{
    public class GSTR6_Elglst
    {
        /// <summary>
        /// Type and Counterparty are renamed to typ and cpty, while statecd and doclst have no
        /// attribute and map under their own names.
        /// </summary>
        string _typ;
        string _cpty;
        string _statecd;
        List<GSTR6_Doclst> _doclst;
        public GSTR6_Elglst()
        {
        }
        [JsonProperty("typ")]
        public string Type
        {
            get { return _typ; }
            set { this._typ = value; }
        }
        [JsonProperty("cpty")]
        public string Counterparty
        {
            get { return _cpty; }
            set { this._cpty = value; }
        }
        public string statecd
        {
            get { return _statecd; }
            set { this._statecd = value; }
        }
        /// <summary>
        /// This list is null until assigned. Its element type GSTR6_Doclst is the only difference
        /// from GSTR6_Inelglst, whose list holds GSTR6_Doclst2.
        /// </summary>
        public List<GSTR6_Doclst> doclst
        {
            get { return this._doclst; }
            set { this._doclst = value; }
        }
    }
    /// <summary>
    /// This class uses the same four keys as GSTR6_Elglst. Which class an entry becomes depends
    /// only on whether it sits under elglst or inelglst in InputServiceDistributor.
    /// </summary>
    public class GSTR6_Inelglst
    {
        string _typ;
        string _cpty;
        string _statecd;
        List<GSTR6_Doclst2> _doclst;
        public GSTR6_Inelglst()
        {
        }
        [JsonProperty("typ")]
        public string Type
        {
            get { return _typ; }
            set { this._typ = value; }
        }
        [JsonProperty("cpty")]
        public string Counterparty
        {
            get { return _cpty; }
            set { this._cpty = value; }
        }
        public string statecd
        {
            get { return _statecd; }
            set { this._statecd = value; }
        }
        public List<GSTR6_Doclst2> doclst
        {
            get { return this._doclst; }
            set { this._doclst = value; }
        }
    }
    public class InputServiceDistributor
    {
        /// <summary>
        /// Both error fields map under their own names and stay null when absent from the JSON.
        /// </summary>
        string _error_msg;
        string _error_cd;
        /// <summary>
        /// Both lists start null and stay null if the JSON omits their key. A reply carrying only
        /// one list therefore leaves the other null, not empty.
        /// </summary>
        List<GSTR6_Elglst> _elglst;
        List<GSTR6_Inelglst> _inelglst;
        public InputServiceDistributor()
        {
        }
        public string error_msg
        {
            get { return _error_msg; }
            set { this._error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { this._error_cd = value; }
        }
        public List<GSTR6_Elglst> elglst
        {
            get { return this._elglst; }
            set { this._elglst = value; }
        }
        public List<GSTR6_Inelglst> inelglst
        {
            get { return this._inelglst; }
            set { this._inelglst = value; }
        }
    }
    /// <summary>
    /// Only fee is renamed through JsonProperty; others binds as written.
    /// </summary>
    public class CentralGstAmounts
    {
        /// <summary>
        /// Amounts are doubles, so a missing key reads as 0 and cannot be told apart from an
        /// explicit 0. Binary floating point also means values such as 0.1 may not sum exactly.
        /// </summary>
        double _fee;
        double _others;
        public CentralGstAmounts()
        {
        }
        [JsonProperty("fee")]
        public double Fee
        {
            get { return _fee; }
            set { this._fee = value; }
        }
        public double others
        {
            get { return _others; }
            set { this._others = value; }
        }
    }
    /// <summary>
    /// This type has the same shape and keys as CentralGstAmounts but is a separate type, so a
    /// CentralGstAmounts cannot be assigned to StateGst.
    /// </summary>
    public class StateGstAmounts
    {
        double _fee;
        double _others;
        public StateGstAmounts()
        {
        }
        [JsonProperty("fee")]
        public double Fee
        {
            get { return _fee; }
            set { this._fee = value; }
        }
        public double others
        {
            get { return _others; }
            set { this._others = value; }
        }
    }
    /// <summary>
    /// cgst and sgst are nested objects holding fee and others. bankaccno and debiteno are kept
    /// as text and passed through unchecked.
    /// </summary>
    public class GSTR6_RefClaim
    {
        string _error_msg;
        string _error_cd;
        /// <summary>
        /// These nested objects start null. Reading CentralGst.Fee on a claim whose JSON lacked
        /// cgst throws NullReferenceException.
        /// </summary>
        CentralGstAmounts _cgst;
        StateGstAmounts _sgst;
        string _bankaccno;
        string _debiteno;
        public GSTR6_RefClaim()
        {
        }
        public string error_msg
        {
            get { return _error_msg; }
            set { this._error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { this._error_cd = value; }
        }
        [JsonProperty("cgst")]
        public CentralGstAmounts CentralGst
        {
            get { return this._cgst; }
            set { this._cgst = value; }
        }
        [JsonProperty("sgst")]
        public StateGstAmounts StateGst
        {
            get { return this._sgst; }
            set { this._sgst = value; }
        }
        public string bankaccno
        {
            get { return _bankaccno; }
            set { this._bankaccno = value; }
        }
        public string debiteno
        {
            get { return _debiteno; }
            set { this._debiteno = value; }
        }
    }
    /// <summary>
    /// This class uses the same cgst and sgst keys as GSTR6_RefClaim, but here they are plain
    /// numbers. A JSON object under cgst will not convert into this double, so JSON shaped for one
    /// class does not fit the other.
    /// </summary>
    public class GSTR6_Latefee
    {
        string _error_msg;
        string _error_cd;
        /// <summary>
        /// As value types, these start at 0 rather than null, and a JSON null cannot be stored in
        /// them.
        /// </summary>
        double _cgst;
        double _sgst;
        string _debiteno;
        public GSTR6_Latefee()
        {
        }
        public string error_msg
        {
            get { return _error_msg; }
            set { this._error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { this._error_cd = value; }
        }
        [JsonProperty("cgst")]
        public double CentralGst
        {
            get { return _cgst; }
            set { this._cgst = value; }
        }
        [JsonProperty("sgst")]
        public double StateGst
        {
            get { return _sgst; }
            set { this._sgst = value; }
        }
        public string debiteno
        {
            get { return _debiteno; }
            set { this._debiteno = value; }
        }
    }
    /// <summary>
    /// This is a five-field tax breakdown: a text label plus four amounts under the keys des, iamt,
    /// camt, samt and csamt, mapped to the renamed properties below.
    /// </summary>
    public class GSTR6_Inptaxcredit
    {
        string _des;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public GSTR6_Inptaxcredit()
        {
        }
        [JsonProperty("des")]
        public string Description
        {
            get { return _des; }
            set { this._des = value; }
        }
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { this._iamt = value; }
        }
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _camt; }
            set { this._camt = value; }
        }
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _samt; }
            set { this._samt = value; }
        }
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { this._csamt = value; }
        }
    }
    /// <summary>
    /// It has the same keys as GSTR6_Inptaxcredit but is a separate type, so a value of one cannot
    /// be assigned where the other is declared.
    /// </summary>
    public class GSTR6_Inptaxreclm
    {
        string _des;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public GSTR6_Inptaxreclm()
        {
        }
        [JsonProperty("des")]
        public string Description
        {
            get { return _des; }
            set { this._des = value; }
        }
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { this._iamt = value; }
        }
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _camt; }
            set { this._camt = value; }
        }
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _samt; }
            set { this._samt = value; }
        }
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { this._csamt = value; }
        }
    }
    public class GSTR6_CreditMismatch
    {
        string _error_msg;
        string _error_cd;
        /// <summary>
        /// Both parts start null, and JSON missing either key leaves that side null. Any comparison
        /// between the two sides therefore needs a null check first.
        /// </summary>
        GSTR6_Inptaxcredit _inptaxcredit;
        GSTR6_Inptaxreclm _inptaxreclm;
        public GSTR6_CreditMismatch()
        {
        }
        public string error_msg
        {
            get { return _error_msg; }
            set { this._error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { this._error_cd = value; }
        }
        /// <summary>
        /// inptaxcredit and inptaxreclm have no attribute, so they map under these exact names.
        /// </summary>
        public GSTR6_Inptaxcredit inptaxcredit
        {
            get { return this._inptaxcredit; }
            set { this._inptaxcredit = value; }
        }
        public GSTR6_Inptaxreclm inptaxreclm
        {
            get { return this._inptaxreclm; }
            set { this._inptaxreclm = value; }
        }
    }
    /// <summary>
    /// This is the same five-key shape again. No class in this file holds a GSTR6_TotalItc or
    /// EligibleInputTaxCredit member.
    /// </summary>
    public class GSTR6_TotalItc
    {
        string _des;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public GSTR6_TotalItc()
        {
        }
        [JsonProperty("des")]
        public string Description
        {
            get { return _des; }
            set { this._des = value; }
        }
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { this._iamt = value; }
        }
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _camt; }
            set { this._camt = value; }
        }
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _samt; }
            set { this._samt = value; }
        }
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { this._csamt = value; }
        }
    }
    /// <summary>
    /// Its fields mirror GSTR6_TotalItc exactly, so JSON for one binds to the other. Only the
    /// declared target type decides which class is produced.
    /// </summary>
    public class EligibleInputTaxCredit
    {
        string _des;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public EligibleInputTaxCredit()
        {
        }
        [JsonProperty("des")]
        public string Description
        {
            get { return _des; }
            set { this._des = value; }
        }
        [JsonProperty("iamt")]
        public double IntegratedTaxAmount
        {
            get { return _iamt; }
            set { this._iamt = value; }
        }
        [JsonProperty("camt")]
        public double CentralTaxAmount
        {
            get { return _camt; }
            set { this._camt = value; }
        }
        [JsonProperty("samt")]
        public double StateTaxAmount
        {
            get { return _samt; }
            set { this._samt = value; }
        }
        /// <summary>
        /// Like the other amounts, the cess amount under csamt reads as 0 when the key is absent.
        /// </summary>
        [JsonProperty("csamt")]
        public double CessAmount
        {
            get { return _csamt; }
            set { this._csamt = value; }
        }
    }
}
