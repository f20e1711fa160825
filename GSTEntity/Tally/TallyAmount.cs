using System;
using System.Globalization;

namespace GSTEntity.Tally
{
    /// <summary>
    /// An amount of a sale voucher as the import sets it: from Tally's text (the voucher register
    /// reply) or as a number (the ledger reply). It reads back as either.
    /// </summary>
    [Serializable]
    public struct TallyAmount
    {
        private readonly string text;

        private TallyAmount(string text)
        {
            this.text = text ?? "";
        }

        public decimal Value
        {
            get
            {
                decimal result;
                return decimal.TryParse((text ?? "").Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, out result) ? result : 0m;
            }
        }

        public override string ToString()
        {
            return text ?? "";
        }

        public static implicit operator TallyAmount(string text)
        {
            return new TallyAmount(text);
        }

        public static implicit operator TallyAmount(decimal value)
        {
            return new TallyAmount(value.ToString(CultureInfo.InvariantCulture));
        }

        public static implicit operator string(TallyAmount amount)
        {
            return amount.ToString();
        }

        public static implicit operator decimal(TallyAmount amount)
        {
            return amount.Value;
        }
    }
}
