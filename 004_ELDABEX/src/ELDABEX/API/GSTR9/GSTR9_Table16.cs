/*
 * Groups GSTR9_CompSupp, GSTR9_DeemedSupp and GSTR9_NotReturned into one table, each behind a
 * property marked CollectionLimit(1, 1) and CollectionObject(1). The constructor creates none of
 * them, so each slot is null until assigned. The properties store references as given.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Table16
    {
    
        GSTR9_CompSupp _comp_supp;
        GSTR9_DeemedSupp _deemed_supp;

        GSTR9_NotReturned _not_returned;

        public GSTR9_Table16() { 

        }
        [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_CompSupp comp_supp
        {
            get { return _comp_supp; }
            set { _comp_supp = value; }
        }
        [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_DeemedSupp deemed_supp
        {
            get { return _deemed_supp; }
            set { _deemed_supp = value; }
        }
        [CollectionLimit(1, 1)]   [CollectionObject(1)]
        public GSTR9_NotReturned not_returned
        {
            get { return _not_returned; }
            set { _not_returned = value; }
        }
    }
}
