using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: multiplies, divides, rounds and compares amounts, and turns a tax factor into an amount.</summary>
    internal static class AmountCalculator
    {
        public static decimal Multiply(decimal value, decimal factor) { return value * factor; }
        public static decimal Divide(decimal value, decimal divisor) { return divisor == 0 ? 0 : value / divisor; }
        public static decimal Round(decimal value, int decimals) { return Math.Round(value, decimals); }
        public static bool AreEqual(decimal first, decimal second) { return first == second; }
        public static bool AreNotEqual(decimal first, decimal second) { return first != second; }
        public static bool IsAbove(decimal value, decimal limit) { return value > limit; }
        public static decimal FromFactor(int factor) { return factor; }
    }
}
