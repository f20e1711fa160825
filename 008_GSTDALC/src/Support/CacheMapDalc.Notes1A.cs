using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The GSTR-1A credit/debit note calls of GetRemotClassObject.CreditsAndTally.cs. The insert is BaseDALC.InsertNew.
    /// The delete, note lines and note-number check read the 1A note tables through query texts and a
    /// data-access method that, like those of the 1A sale register (GSTR1A_SaleRegisterMaster_DALC), are
    /// not part of this source; they stop with NotSupportedException.
    /// </summary>
    internal sealed partial class CacheMapDalc
    {
        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        public bool DeleteCreditDebitRegisterMaster1A(ref WebtelException.WebtelException webexception)
        {
            throw new NotSupportedException("The GSTR-1A credit/debit note register's delete method is not part of this source.");
        }

        public DataSet GetDrCrData1A(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            throw new NotSupportedException("The GSTR-1A credit/debit note line query texts are not part of this source.");
        }

        public bool IfNoteExist1A(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            throw new NotSupportedException("The GSTR-1A note-number query text is not part of this source.");
        }
    }
}
