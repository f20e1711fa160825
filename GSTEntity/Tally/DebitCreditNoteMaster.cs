/*
 * Holds a note's header as text fields that start empty, with NoteType as its one number.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>The header of a debit or credit note.</summary>
    [Serializable]
    public class DebitCreditNoteMaster
    {
        public string ELDABEX { get; set; } = "";
        public string GSTRegistrationType { get; set; } = "";
        public string State { get; set; } = "";
        public string PartyName { get; set; } = "";
        public string BillDate { get; set; } = "";
        public string DebitCreditNoteNumber { get; set; } = "";
        /// <summary>
        /// The original invoice's number and date are kept as text beside the note's own number and
        /// BillDate.
        /// </summary>
        public string OriginalInvoiceNumber { get; set; } = "";
        public string OriginalInvoiceDate { get; set; } = "";
        /// <summary>
        /// NoteType is the only field that is not text; it is a short that stays 0 until set.
        /// </summary>
        public short NoteType { get; set; }
        public string PartyType { get; set; } = "";
        public string Reason { get; set; } = "";
        public string Narration { get; set; } = "";
    }
}
