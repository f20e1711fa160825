/*
 * Collects organisation records on the client and sends them to the server as one serialized list.
 * A caller fills the public Datacompanylist and Datacompanylogin objects and attaches them to the
 * record in progress with AddOrganisation and AddCompanylogin. AddOrganisationRecord then closes
 * that record. Each Add call swaps in a new empty object, so the next fill starts clean.
 * InsertOrganisation sends the collected list, and InsertOrganisationMaster sends it together with
 * the inherited AssesseeMasterList, both inside the usual connection retry loop.
 */
namespace GSTBLL
{
    using GSTEntity;
    using GSTUtility;
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;

    public class OrganisationMaster_BLL : AssesseeMaster_BLL
    {
        private DialogResult retval;
        private BrasatiaException.BrasatiaException webex;
        /// <summary>
        /// Holds the records closed by AddOrganisationRecord. The insert methods never clear it, so
        /// a later insert sends every record added since construction.
        /// </summary>
        private List<EntityPChild> pchildlist;
        /// <summary>
        /// The record being built. Only AddOrganisationRecord adds it to pchildlist, so data
        /// attached after the last such call is not sent.
        /// </summary>
        private EntityPChild pchild;
        public companylist Datacompanylist;
        public companylogin Datacompanylogin;

        public OrganisationMaster_BLL() : base()
        {
            pchildlist = new List<EntityPChild>();
            pchild = new EntityPChild();
            Datacompanylogin = new companylogin();
            Datacompanylist = new companylist();

        }
        public void AddOrganisationRecord()
        {
            pchildlist.Add(pchild);
            pchild = new EntityPChild();
        }
        public void AddOrganisation()
        {
            pchild.Datacompanylist = Datacompanylist;
            Datacompanylist = new companylist();
        }
        public void AddCompanylogin()
        {
            // Logins are appended, so one record can hold several. Organisation data is replaced
            // instead, and the last AddOrganisation call wins.
            pchild.Datacompanylogin.Add(Datacompanylogin);
            Datacompanylogin = new companylogin();
        }

        public bool InsertOrganisation(ref BrasatiaException.BrasatiaException webexception)
        {
            bool InsertAssessee = false;
            do
            {
                try
                {
                    // Serialization runs inside the try, so a failure there is handled like any
                    // other non-socket error and ends the loop.
                    byte[] CompList = SerializerClass.SerializeObject(pchildlist);
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    InsertAssessee = remoteClient.InsertOrg(CompList, ref webexception);
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    retval = DALConnectionFailure();
                    if (retval == DialogResult.Cancel)
                    {
                        retval = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    // Non-socket errors go to the shared handler and stop retrying; the method
                    // then returns false.
                    DialogResult dgr = ClientInformation.ClsCommon.DALException(this, ex, "InsertOrganisation");
                    retval = DialogResult.None;
                }
            }
            while (retval == DialogResult.Retry);
            return InsertAssessee;
        }

        public bool InsertOrganisationMaster(ref BrasatiaException.BrasatiaException webexception)
        {
            bool InsertAssessee = false;
            do
            {
                try
                {
                    byte[] CompList = SerializerClass.SerializeObject(pchildlist);
                    byte[] CompList1 = SerializerClass.SerializeObject(AssesseeMasterList);
                    bool isOpen = GetDatabaseConnection(remoteClient, ClientDBName);
                    InsertAssessee = remoteClient.InsertOrganisationMaster(CompList, CompList1, ref webexception);
                    DALClosecnn(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    retval = DALConnectionFailure();
                    if (retval == DialogResult.Cancel)
                    {
                        retval = DialogResult.None;
                    }
                    else
                    {
                        DALExceptionAction();
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgr = ClientInformation.ClsCommon.DALException(this, ex, "InsertOrganisationMaster");
                    retval = DialogResult.None;
                }
            }
            while (retval == DialogResult.Retry);
            return InsertAssessee;
        }
    }
}
