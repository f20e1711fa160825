/*
 * Carries the audit details of a delete, and its Get methods hand back some of them under other
 * names: the IP address comes from HostAddress, the location from HostName and the URL from
 * FormName.
 */
using System;

namespace GSTEntity
{
    /// <summary>The audit details handed with a delete so that it is logged: who, where and what.</summary>
    [Serializable]
    public class LogTransaction
    {
        public long ClientId { get; set; }
        public long UserID { get; set; }
        public long CreatedBy { get; set; }
        public string UserName { get; set; }
        public string ModuleName { get; set; }
        public string ActionName { get; set; }
        public string ActionType { get; set; }
        public string Remarks { get; set; }
        public string TerminalId { get; set; }
        public string IPAddess { get; set; }
        public string SystemDate { get; set; }
        public string SystemTime { get; set; }
        public string HostAddress { get; set; }
        public string HostName { get; set; }
        public string MacAddress { get; set; }
        public string LoggedInUserId { get; set; }
        public bool IsLoggedInUserIdAnEmail { get; set; }
        public string FormName { get; set; }
        public string Transaction { get; set; }
        public string Branchcode { get; set; }
        public string YearCode { get; set; }
        public string TransactionNo { get; set; }
        public string EntrySrNo { get; set; }
        /// <summary>
        /// These lowercase members are separate properties from ModuleName, Remarks and CreatedBy
        /// above, not aliases, so setting one leaves the other unchanged.
        /// </summary>
        public long entityid { get; set; }
        public string modulename { get; set; }
        public string modulelevel { get; set; }
        public string remarks { get; set; }
        public long createdby { get; set; }
        public string statusname { get; set; }

        /// <summary>
        /// Returns HostAddress, not IPAddess; the two are stored apart, so filling only IPAddess
        /// leaves this null.
        /// </summary>
        public string GetIPAddress() { return HostAddress; }
        public string GetIntranetLocation() { return HostName; }
        public string GetIntranetUrl() { return FormName; }
        /// <summary>
        /// Always returns an empty string, so no browser is recorded.
        /// </summary>
        public string GetClientBrowser() { return ""; }
        /// <summary>
        /// Reads the OS of the machine running this code at call time; it is not a stored value.
        /// </summary>
        public string GetClientOS() { return Environment.OSVersion.ToString(); }
        public long GetUserId() { return UserID; }
    }
}
