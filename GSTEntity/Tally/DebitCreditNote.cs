/*
 * Pairs a note's header with its lines; the constructor creates both, so a new note has an empty
 * header and an empty, non-null line list.
 */
using System;
using System.Collections.Generic;

namespace GSTEntity.Tally
{
    /// <summary>One debit or credit note: its header and its lines.</summary>
    [Serializable]
    public class DebitCreditNote
    {
        public DebitCreditNoteMaster DebitCreditNoteMaster { get; set; }
        public List<DebitCreditNoteItemDetail> DebitCreditNoteItemDetail { get; set; }

        public DebitCreditNote()
        {
            DebitCreditNoteMaster = new DebitCreditNoteMaster();
            DebitCreditNoteItemDetail = new List<DebitCreditNoteItemDetail>();
        }
    }
}
