using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace GSTEntity
{
    /// <summary>
    /// A parent entity with its child entities, the unit the business layer hands to the data
    /// layer (serialised as a List&lt;EntityPChild&gt; across remoting).
    /// The business-layer files name the parent and the child list in many ways; each name below
    /// is the same parent (EntParent) or the same list of children (ChildEntityList).
    /// </summary>
    [Serializable]
    public class EntityPChild
    {
        private readonly List<object> children = new List<object>();
        private readonly List<AssesseeStateList> assesseeStateList = new List<AssesseeStateList>();
        private GST_FileTokenDetail fileTokenDetails;

        public EntityPChild()
        {
        }

        public EntityPChild(object parent)
        {
            EntParent = parent;
        }

        /// <summary>The parent entity.</summary>
        public object EntParent { get; set; }

        public object EntityParent { get { return EntParent; } set { EntParent = value; } }
        public object Parent { get { return EntParent; } set { EntParent = value; } }
        public object ParentItem { get { return EntParent; } set { EntParent = value; } }
        public object ParentData { get { return EntParent; } set { EntParent = value; } }
        public object oData { get { return EntParent; } set { EntParent = value; } }
        public object Master { get { return EntParent; } set { EntParent = value; } }
        public object MasterEntity { get { return EntParent; } set { EntParent = value; } }
        public object GST_SaleRegisterMaster { get { return EntParent; } set { EntParent = value; } }
        public object Datacompanylist { get { return EntParent; } set { EntParent = value; } }

        /// <summary>The parent when it is a 2B purchase register row.</summary>
        public GST_PurchageRegisterMaster2B Purchagedata2B
        {
            get { return EntParent as GST_PurchageRegisterMaster2B; }
            set { EntParent = value; }
        }

        /// <summary>The parent when it is an assessee.</summary>
        public AssesseeMaster AssesseeMaster
        {
            get { return EntParent as AssesseeMaster; }
            set { EntParent = value; }
        }

        /// <summary>The children, in the order they were added.</summary>
        public List<object> ChildEntityList { get { return children; } }

        public List<object> ChildCollection { get { return children; } }
        public List<object> ChildList { get { return children; } }
        public List<object> Children { get { return children; } }
        public List<object> ChildItem { get { return children; } }
        public List<object> ChildEntities { get { return children; } }
        public List<object> ChildDetails { get { return children; } }
        public List<object> DictChild { get { return children; } }
        public List<object> List { get { return children; } }
        public List<object> Child { get { return children; } }
        public List<object> GST_ItemwiseSaleRegister { get { return children; } }
        public List<object> GSTDebitCreditNoteRegisterMaster { get { return children; } }
        public List<object> Datacompanylogin { get { return children; } }
        public List<object> TransporterDetailsCount { get { return children; } }
        public List<object> ProdId { get { return children; } }

        public List<object> GetChild() { return children; }
        public List<object> GetFunction() { return children; }
        public List<object> Ref() { return children; }

        /// <summary>A file token's detail, made on first use and kept among the children.</summary>
        public GST_FileTokenDetail GST_FileMain_FileTokenDetails
        {
            get
            {
                if (fileTokenDetails == null)
                {
                    fileTokenDetails = new GST_FileTokenDetail();
                    children.Add(fileTokenDetails);
                }
                return fileTokenDetails;
            }
        }

        /// <summary>The assessee's state rows, kept beside the other children.</summary>
        public List<AssesseeStateList> getAssesseeStateList()
        {
            return assesseeStateList;
        }

        public void AddParent(object parent)
        {
            EntParent = parent;
        }

        public void AddDataParentToEPC(object parent)
        {
            EntParent = parent;
        }

        /// <summary>The first entity added becomes the parent; the later ones are children.</summary>
        public void SetValues(object entity)
        {
            if (EntParent == null)
                EntParent = entity;
            else
                children.Add(entity);
        }

        public void AddTableDataRow(object entity)
        {
            SetValues(entity);
        }

        public void AddIntoGSTDebitCreditNoteRegisterMaster(object child)
        {
            children.Add(child);
        }

        /// <summary>The holder's parent side, to add children under the parent set last.</summary>
        public EntityParentBase GetParent() { return new EntityParentBase(this); }

        /// <summary>This holder, to add children to (GetTableData().addDetailData(x)).</summary>
        public EntityPChild GetTableData() { return this; }
        public EntityPChild GetLastChildInAll() { return this; }

        /// <summary>Appends a new holder to this one's children and returns it, to take an entity as its parent.</summary>
        public EntityPChild AddChildRecord()
        {
            EntityPChild record = new EntityPChild();
            children.Add(record);
            return record;
        }

        public void addDetailData(object child) { children.Add(child); }
        public void AddChildToEPC(object child) { children.Add(child); }

        /// <summary>The serial number the next child of that type gets: one more than the children of that type so far.</summary>
        public int fnGetMaxIndex(Type childType)
        {
            int count = 0;
            foreach (object child in children)
                if (child != null && child.GetType() == childType)
                    count++;
            return count + 1;
        }

        /// <summary>The parent as an entity (null when the parent is no EntityBaseNew).</summary>
        public EntityBaseNew GetEntityBase()
        {
            return EntParent as EntityBaseNew;
        }

        public static void DataObjCP_Parent(EntityPChild holder, object parent)
        {
            holder.EntParent = parent;
        }

        public static void InitilizeDataEntityPChild(EntityPChild holder, object parent)
        {
            holder.EntParent = parent;
        }

        public static void AddListobjR(List<EntityPChild> list, EntityPChild holder)
        {
            list.Add(holder);
        }

        /// <summary>The holders as the bytes handed to the server (BinaryFormatter, as GSTUtility.Utility.fromByteArray reads them).</summary>
        public static byte[] CompressEntity(List<EntityPChild> list)
        {
            using (MemoryStream stream = new MemoryStream())
            {
                new BinaryFormatter().Serialize(stream, list);
                return stream.ToArray();
            }
        }
    }
}
