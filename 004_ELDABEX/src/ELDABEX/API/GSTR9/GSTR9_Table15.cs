/*
 * Groups seven sub-objects into one table: three refund types, GSTR9_RfdPend, GSTR9_TaxDmnd,
 * GSTR9_TaxPaid and GSTR9_DmndPend. The constructor assigns nothing, so every reference is null
 * until a caller sets it, and readers must allow for that. Each property only stores or returns
 * its reference and does no copying or validation. All seven carry CollectionLimit(1, 1) and
 * CollectionObject(1), so each slot holds a single object rather than a list.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Table15
    {
    
        /// <summary>
        /// The three refund types declared here are used only as references in this class.
        /// </summary>
        GSTR9_RfdClmd _rfd_clmd;
        GSTR9_RfdSanc _rfd_sanc;

        GSTR9_RfdRejt _rfd_rejt;

        GSTR9_RfdPend _rfd_pend;
        GSTR9_TaxDmnd _tax_dmnd;
        GSTR9_TaxPaid _tax_paid;
        GSTR9_DmndPend _dmnd_pend;

        public GSTR9_Table15() { 

        }
       /// <summary>
       /// The same attribute pair, with arguments 1, 1 and 1, is repeated on every property below.
       /// </summary>
       [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_RfdClmd rfd_clmd
        {
            get { return _rfd_clmd; }
            set { _rfd_clmd = value; }
        }
       [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_RfdSanc rfd_sanc
        {
            get { return _rfd_sanc; }
            set { _rfd_sanc = value; }
        }
       [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_RfdRejt rfd_rejt
        {
            get { return _rfd_rejt; }
            set { _rfd_rejt = value; }
        }

       [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_RfdPend rfd_pend
        {
            get { return _rfd_pend; }
            set { _rfd_pend = value; }
        }
       [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_TaxDmnd tax_dmnd
        {
            get { return _tax_dmnd; }
            set { _tax_dmnd = value; }
        }
       [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_TaxPaid tax_paid
        {
            get { return _tax_paid; }
            set { _tax_paid = value; }
        }
       /// <summary>
       /// GSTR9_DmndPend, GSTR9_TaxDmnd and GSTR9_TaxPaid share the same seven members, so all
       /// three of these slots have the same field layout.
       /// </summary>
       [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_DmndPend dmnd_pend
        {
            get { return _dmnd_pend; }
            set { _dmnd_pend = value; }
        }
    }
}
