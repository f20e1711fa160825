/*
 * Defines four set-off amount blocks, each a plain mutable holder of six double amounts with no
 * logic. They use the same property names as the summary blocks but declare them in a different
 * order and share no base type, so one class cannot be used where another is expected and moving
 * values means copying each property. All amounts start at 0, and tot is never derived from the
 * others.
 */
using ELDABEX.IO;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR4
{
    /// <summary>
    /// Amounts are stored exactly as given: for tx 100, intr 2 and pen 0, tot still reads 0 until
    /// assigned, since nothing sums the parts.
    /// </summary>
    public class GSTR4_SETOFFSgst
    {
        private double other;
        private double interest;
        private double tax;
        private double feeAmount;
        private double penalty;
        private double total;
        public double oth
        {
            get { return other; }
            set { other = value; }
        }

        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }

        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }

        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }

        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }

        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    /// <summary>
    /// Same shape and defaults as GSTR4_SETOFFSgst. The properties are declared as oth, intr, tx,
    /// fee, pen, tot, but each is independent, so the order of assignment does not matter.
    /// </summary>
    public class GSTR4_SETOFFCgst
    {
        private double other;
        private double interest;
        private double tax;
        private double feeAmount;
        private double penalty;
        private double total;
        public double oth
        {
            get { return other; }
            set { other = value; }
        }

        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }

        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }

        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }

        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }

        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }
    /// <summary>
    /// Amounts are doubles, so fractional values are approximate, and comparing a stored tot with a
    /// recomputed sum using == can fail by a tiny margin.
    /// </summary>
    public class GSTR4_SETOFFCess
    {
        private double other;
        private double interest;
        private double tax;
        private double feeAmount;
        private double penalty;
        private double total;
        public double oth
        {
            get { return other; }
            set { other = value; }
        }

        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }

        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }

        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }

        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }

        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }
    /// <summary>
    /// Same six independent amounts as the other set-off blocks, with every value 0 until set.
    /// </summary>
    public class GSTR4_SETOFFIgst
    {
        private double other;
        private double interest;
        private double tax;
        private double feeAmount;
        private double penalty;
        private double total;
        public double oth
        {
            get { return other; }
            set { other = value; }
        }

        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }

        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }

        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }

        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }

        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }
}
