/*
 * Holds factories for the annual B2B and CDN entities of GST_AnnualB2BSep_BLL, plus one
 * pass-through insert call. Each IntializeCurrentRecord returns a new empty entity. Insert
 * forwards a byte[] payload to the remote client and returns its bool, along with whatever
 * exception object the call leaves behind.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_AnnualB2BSep_BLL, joined to the server object's members.</summary>
    public partial class GST_AnnualB2BSep_BLL
    {
        static class Data_GST_AnnualB2BSepMaster
        {
            public static GST_AnnualB2BSepMaster IntializeCurrentRecord() { return new GST_AnnualB2BSepMaster(); }
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // This instance is built before the call because a ref argument must be definitely
                // assigned. Copying it to the out parameter afterwards keeps whatever instance the
                // remote call left there.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_AnnualB2BSep_DALC_Insert(bData, ref e);
                webexception = e;
                return result;
            }
        }
        static class Data_GST_AnnualB2BSepItem
        {
            public static GST_AnnualB2BSepItem IntializeCurrentRecord() { return new GST_AnnualB2BSepItem(); }
        }
        static class Data_GST_AnnualCDNSepMaster
        {
            public static GST_AnnualCDNSepMaster IntializeCurrentRecord() { return new GST_AnnualCDNSepMaster(); }
        }
        static class Data_GST_AnnualCDNSepItem
        {
            public static GST_AnnualCDNSepItem IntializeCurrentRecord() { return new GST_AnnualCDNSepItem(); }
        }
    }
}
