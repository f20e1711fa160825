/*
 * Offers numbered string properties whose getters all throw a NotSupportedException built by one
 * helper, so a read fails when it happens and never returns a value. It holds no state and needs
 * no call order. A caller that reads several of them stops at the first, and the exception's
 * message names the property number, so s17 ends with (s17).
 */
using System;

namespace TBUtility.Tally
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers
    /// compile. The sale register's XML reading takes its node names and fixed texts from here, so
    /// that job stops at the first of them.
    /// </summary>
    internal static class Wordings
    {
        /// <summary>
        /// Builds the exception without throwing it; each getter throws it itself, so the stack
        /// trace begins in the getter that was read.
        /// </summary>
        private static NotSupportedException Missing(int id)
        {
            // The int is joined to the text by string concatenation, so Missing(42) gives a
            // message ending in (s42).
            return new NotSupportedException("The encoded wording table is not part of this source (s" + id + ").");
        }

        /// <summary>
        /// Every read throws, so even tooling that evaluates properties, such as a debugger watch
        /// or data binding, raises the exception on these.
        /// </summary>
        public static string s10 { get { throw Missing(10); } }
        public static string s11 { get { throw Missing(11); } }
        public static string s12 { get { throw Missing(12); } }
        public static string s13 { get { throw Missing(13); } }
        public static string s14 { get { throw Missing(14); } }
        public static string s15 { get { throw Missing(15); } }
        public static string s16 { get { throw Missing(16); } }
        public static string s17 { get { throw Missing(17); } }
        public static string s18 { get { throw Missing(18); } }
        public static string s19 { get { throw Missing(19); } }
        public static string s20 { get { throw Missing(20); } }
        public static string s21 { get { throw Missing(21); } }
        public static string s22 { get { throw Missing(22); } }
        public static string s23 { get { throw Missing(23); } }
        public static string s24 { get { throw Missing(24); } }
        public static string s25 { get { throw Missing(25); } }
        public static string s26 { get { throw Missing(26); } }
        /// <summary>
        /// The numbers run from 10 to 56, but s27 is not declared, so code that names it does not
        /// compile.
        /// </summary>
        public static string s28 { get { throw Missing(28); } }
        public static string s29 { get { throw Missing(29); } }
        public static string s30 { get { throw Missing(30); } }
        public static string s31 { get { throw Missing(31); } }
        public static string s32 { get { throw Missing(32); } }
        public static string s33 { get { throw Missing(33); } }
        /// <summary>
        /// Likewise, s34 is not declared, which leaves the class with 45 properties in all.
        /// </summary>
        public static string s35 { get { throw Missing(35); } }
        public static string s36 { get { throw Missing(36); } }
        public static string s37 { get { throw Missing(37); } }
        public static string s38 { get { throw Missing(38); } }
        public static string s39 { get { throw Missing(39); } }
        public static string s40 { get { throw Missing(40); } }
        public static string s41 { get { throw Missing(41); } }
        public static string s42 { get { throw Missing(42); } }
        public static string s43 { get { throw Missing(43); } }
        public static string s44 { get { throw Missing(44); } }
        public static string s45 { get { throw Missing(45); } }
        public static string s46 { get { throw Missing(46); } }
        public static string s47 { get { throw Missing(47); } }
        public static string s48 { get { throw Missing(48); } }
        public static string s49 { get { throw Missing(49); } }
        public static string s50 { get { throw Missing(50); } }
        public static string s51 { get { throw Missing(51); } }
        public static string s52 { get { throw Missing(52); } }
        public static string s53 { get { throw Missing(53); } }
        public static string s54 { get { throw Missing(54); } }
        public static string s55 { get { throw Missing(55); } }
        public static string s56 { get { throw Missing(56); } }
    }
}
