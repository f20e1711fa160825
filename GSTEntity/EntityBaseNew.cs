using System;
using System.Collections.Generic;
using System.Data;
using System.Reflection;

namespace GSTEntity
{
    /// <summary>
    /// The base of every entity: a table row whose public properties are its columns. The
    /// table is the class's name and the key column is "Id". The data layer walks the columns
    /// with a cursor (getPropertyName, getPropertyValue, getNextProperty) and saves the children
    /// after the parent, giving each child the parent's new id (PID / SetParentID).
    /// </summary>
    [Serializable]
    public class EntityBaseNew
    {
        /// <summary>The key column's name.</summary>
        public const string KeyName = "Id";

        [NonSerialized]
        private PropertyInfo[] fields;
        private int position;
        private long storedId;
        private readonly List<EntityBaseNew> child = new List<EntityBaseNew>();

        /// <summary>The id of the parent row, set on a child before it is saved.</summary>
        public long PID { get; set; }

        /// <summary>The parent entity when this one is a child.</summary>
        public EntityBaseNew ParentEntity { get; set; }

        /// <summary>What saving does with the row; when not set, Add for a row without id, else Update.</summary>
        public GSTConstants.ScriptType? EntityScriptType { get; set; }

        /// <summary>The child entities saved after this one.</summary>
        public List<EntityBaseNew> Child
        {
            get { return child; }
        }

        private PropertyInfo[] Fields
        {
            get
            {
                if (fields == null)
                {
                    List<PropertyInfo> list = new List<PropertyInfo>();
                    foreach (PropertyInfo p in GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance))
                    {
                        if (p.DeclaringType == typeof(EntityBaseNew) || !p.CanRead || p.GetIndexParameters().Length > 0)
                            continue;
                        // Columns hold single values; lists of child rows are no column.
                        if (p.PropertyType != typeof(string) && p.PropertyType != typeof(byte[]) && typeof(System.Collections.IEnumerable).IsAssignableFrom(p.PropertyType))
                            continue;
                        list.Add(p);
                    }
                    fields = list.ToArray();
                }
                return fields;
            }
        }

        private PropertyInfo Find(string name)
        {
            foreach (PropertyInfo p in Fields)
                if (string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
                    return p;
            return null;
        }

        private PropertyInfo Current
        {
            get { return position < Fields.Length ? Fields[position] : null; }
        }

        /// <summary>The table the entity is saved in: the class's name.</summary>
        public virtual string getTableName()
        {
            return GetType().Name;
        }

        /// <summary>
        /// The row's id: the "Id" column when the entity has one, else the id given with SetId;
        /// 0 when there is none or it is empty.
        /// </summary>
        public long getIdDetails()
        {
            if (Find(KeyName) == null)
                return storedId;
            long id;
            object value = getPropertyValue(KeyName);
            if (value == null || !long.TryParse(Convert.ToString(value), out id))
                return 0;
            return id;
        }

        /// <summary>Gives the row its id (the "Id" column when the entity has one), so that saving updates that row.</summary>
        public void SetId(long id)
        {
            storedId = id;
            PropertyInfo key = Find(KeyName);
            if (key != null && key.CanWrite)
                key.SetValue(this, Convert.ChangeType(id, Nullable.GetUnderlyingType(key.PropertyType) ?? key.PropertyType), null);
        }

        public void AddIdValue(long id)
        {
            SetId(id);
        }

        /// <summary>Marks the row with that id for deletion.</summary>
        public void DeleteRowId(long id)
        {
            SetId(id);
            EntityScriptType = GSTConstants.ScriptType.Delete;
        }

        public void DEL_PURCHASE_REG_INVOICE_DETAILS(long id)
        {
            DeleteRowId(id);
        }

        public long GetID()
        {
            return getIdDetails();
        }

        /// <summary>Puts the cursor on the first column and tells whether that column is the key.</summary>
        public bool IsFirstPropertyId()
        {
            position = 0;
            return Current != null && string.Equals(Current.Name, KeyName, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>The name of the column the cursor stands on (null past the end).</summary>
        public string getPropertyName()
        {
            return Current == null ? null : Current.Name;
        }

        /// <summary>The value of the column the cursor stands on (null past the end).</summary>
        public object getPropertyValue()
        {
            return Current == null ? null : Current.GetValue(this, null);
        }

        public object GetValue()
        {
            return getPropertyValue();
        }

        /// <summary>The value of the named column (null when there is no such column).</summary>
        public object getPropertyValue(string name)
        {
            PropertyInfo p = Find(name);
            return p == null ? null : p.GetValue(this, null);
        }

        /// <summary>Whether the named column exists and holds a value.</summary>
        public bool CheckProperty(string name)
        {
            return getPropertyValue(name) != null;
        }

        /// <summary>The SQL type of the named column, from its .NET type (NVarChar for text and unknown types).</summary>
        public SqlDbType getPropertyDataType(string name)
        {
            PropertyInfo p = Find(name);
            if (p == null)
                return SqlDbType.NVarChar;
            Type t = Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
            if (t == typeof(long)) return SqlDbType.BigInt;
            if (t == typeof(int)) return SqlDbType.Int;
            if (t == typeof(short)) return SqlDbType.SmallInt;
            if (t == typeof(byte)) return SqlDbType.TinyInt;
            if (t == typeof(bool)) return SqlDbType.Bit;
            if (t == typeof(decimal)) return SqlDbType.Decimal;
            if (t == typeof(double)) return SqlDbType.Float;
            if (t == typeof(float)) return SqlDbType.Real;
            if (t == typeof(DateTime)) return SqlDbType.DateTime;
            if (t == typeof(byte[])) return SqlDbType.VarBinary;
            return SqlDbType.NVarChar;
        }

        /// <summary>Whether the column the cursor stands on holds one of the entity library's own types.</summary>
        public bool MyDataType()
        {
            if (Current == null)
                return false;
            Type t = Nullable.GetUnderlyingType(Current.PropertyType) ?? Current.PropertyType;
            return t.Assembly == typeof(EntityBaseNew).Assembly;
        }

        /// <summary>Moves the cursor to the next column; false when there is none.</summary>
        public bool getNextProperty()
        {
            if (position + 1 >= Fields.Length)
                return false;
            position++;
            return true;
        }

        /// <summary>The column that ties the row to its parent: "&lt;parent table&gt;Id" for a child, else the key.</summary>
        public string GetFKRelationKeyName()
        {
            return ParentEntity == null ? KeyName : ParentEntity.getTableName() + KeyName;
        }

        public string getParentRepeaterRelationKeyName()
        {
            return GetFKRelationKeyName();
        }

        /// <summary>What saving does with the row.</summary>
        public GSTConstants.ScriptType ScriptType()
        {
            if (EntityScriptType.HasValue)
                return EntityScriptType.Value;
            return getIdDetails() == 0 ? GSTConstants.ScriptType.Add : GSTConstants.ScriptType.Update;
        }

        /// <summary>Gives the row its parent's id: PID, and the column that ties it to the parent when it has one.</summary>
        public void SetParentID(long parentId)
        {
            PID = parentId;
            PropertyInfo fk = ParentEntity == null ? null : Find(GetFKRelationKeyName());
            if (fk != null && fk.CanWrite)
                fk.SetValue(this, Convert.ChangeType(parentId, Nullable.GetUnderlyingType(fk.PropertyType) ?? fk.PropertyType), null);
        }
    }
}
