/*
 * Holds one taxpayer search record. Most values can be read and written under two names, a short
 * one and a longer alias, which share one backing field, so setting either changes both. For
 * example, setting constitutaion to "X" makes ctb return "X". The pairs are ctb/constitutaion,
 * rgdt/registrationDate, sts/status, dty/type, stj/state, lgnm/name, ctj/center and nba/nature.
 * Only status_code, cxdt and gstin have a single name.
 */
using System.Collections.Generic;

namespace ELDABEX.API.PublicAPI
{
    public partial class SearchTaxpayer
    {

        /// <summary>
        /// Shared by nba and nature, and null until either is set.
        /// </summary>
        List<string> nature_bus_actvt;
        /// <summary>
        /// Starts null, unlike the string fields below it.
        /// </summary>
        string status_cd_;
        /// <summary>
        /// These fields start as "", so an unset value reads as an empty string rather than null.
        /// </summary>
        string ctb_ = "";
        string rgdt_ = "";
        string sts_ = "";
        string dty_ = "";
        string stj_ = "";
        string cxdt_ = "";
        string lgnm_ = "";
        string ctj_ = "";
        string gstin_ = "";


        public SearchTaxpayer()
        {

        }
        public string status_code
        {
            get { return status_cd_; }
            set { status_cd_ = value; }
        }
        public string ctb
        {
            get { return ctb_; }
            set { ctb_ = value; }
        }

        public string constitutaion
        {
            get { return ctb_; }
            set { ctb_ = value; }
        }

        public string rgdt
        {
            get { return rgdt_; }
            set { rgdt_ = value; }
        }

        public string registrationDate
        {
            get { return rgdt_; }
            set { rgdt_ = value; }
        }

        public string sts
        {
            get { return sts_; }
            set { sts_ = value; }
        }

        public string status
        {
            get { return sts_; }
            set { sts_ = value; }
        }

        public string dty
        {
            get { return dty_; }
            set { dty_ = value; }
        }

        public string type
        {
            get { return dty_; }
            set { dty_ = value; }
        }

        /// <summary>
        /// ctj has the longer-named alias center, as stj has state.
        /// </summary>
        public string ctj
        {
            get { return ctj_; }
            set { ctj_ = value; }
        }

        public string stj
        {
            get { return stj_; }
            set { stj_ = value; }
        }

        public string state
        {
            get { return stj_; }
            set { stj_ = value; }
        }

        public string lgnm
        {
            get { return lgnm_; }
            set { lgnm_ = value; }

        }

        public string name
        {
            get { return lgnm_; }
            set { lgnm_ = value; }
        }

        /// <summary>
        /// cxdt has no alias.
        /// </summary>
        public string cxdt
        {
            get { return cxdt_; }
            set { cxdt_ = value; }
        }

        public string center
        {
            get { return ctj_; }
            set { ctj_ = value; }
        }

        public string gstin
        {
            get { return gstin_; }
            set { gstin_ = value; }
        }


        public List<string> nba
        {
            get { return nature_bus_actvt; }
            set { nature_bus_actvt = value; }
        }

        public List<string> nature
        {
            get { return nature_bus_actvt; }
            set { nature_bus_actvt = value; }
        }
    }
}
