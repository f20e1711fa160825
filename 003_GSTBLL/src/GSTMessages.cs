/*
 * Every message member, the id-keyed Show_Error_Using_String_Lenth lookup and each named property
 * alike, returns the result of Hidden. Hidden throws NotSupportedException, so any read here
 * raises that exception and no text reaches the caller. Code that shows these messages gets the
 * throw, not a null or empty string.
 */
using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The business classes' id-keyed and named message texts.)
    /// </summary>
    public static class GSTMessages
    {
        /// <summary>
        /// Declared as returning string so each member can return its call directly. It never
        /// returns normally, so the compiler's need for a returned value is met without ever
        /// producing one.
        /// </summary>
        static string Hidden() { throw new NotSupportedException("GSTMessages: the encoded message table is not part of this source."); }

        public static string Show_Error_Using_String_Lenth(int id) { return Hidden(); }

        public static string CaptureError3593 { get { return Hidden(); } }
        public static string DataLoadMsg { get { return Hidden(); } }
        public static string DeleteMsg { get { return Hidden(); } }
        public static string ErrorMessageaboutannualchalan { get { return Hidden(); } }
        public static string ErrorcapturingStatus { get { return Hidden(); } }
        public static string ExceptionforCDNRInvoiceList { get { return Hidden(); } }
        public static string GSTR2a { get { return Hidden(); } }
        public static string InsertMsg { get { return Hidden(); } }
        public static string Invoice_Count { get { return Hidden(); } }
        public static string Invoice_Sent { get { return Hidden(); } }
        public static string POS_Down { get { return Hidden(); } }
        public static string Status_Purchase { get { return Hidden(); } }
        public static string cipcapture { get { return Hidden(); } }
        public static string dialogtitleerror { get { return Hidden(); } }
        public static string gsttext44 { get { return Hidden(); } }
    }
}
