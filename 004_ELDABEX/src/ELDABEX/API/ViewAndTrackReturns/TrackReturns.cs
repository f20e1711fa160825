/*
 * Wraps a list of EFiledlist entries, exposed as EFiledlist and kept in Efiledlist_, which is null
 * until set.
 */
using System.Collections.Generic;

namespace ELDABEX.API.ViewAndTrackReturns
{
   public  class TrackReturns
    {
        List<EFiledlist> Efiledlist_;
       public TrackReturns()
        {

        }

        public List<EFiledlist> EFiledlist { get { return Efiledlist_; } set { Efiledlist_ = value; } }
 
    }
}
