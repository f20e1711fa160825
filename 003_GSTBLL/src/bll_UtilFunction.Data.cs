using System.Data;
using System.IO;
using System.Xml;

namespace GSTBLL
{
    /// <summary>Data conversions the business classes share.</summary>
    public partial class bll_UtilFunction
    {
        /// <summary>The tables of an XML document, read as a DataSet.</summary>
        public static DataSet XMLToDataset(XmlDocument xdoc)
        {
            DataSet ds = new DataSet();
            using (StringReader reader = new StringReader(xdoc.OuterXml))
            {
                ds.ReadXml(reader);
            }
            return ds;
        }
    		/// <summary>Makes the entity the row's parent record.</summary>
		public static void BindDataToParent(GSTEntity.EntityPChild row, object entity)
		{
			row.AddParent(entity);
		}

		public static void AddObjectToList(System.Collections.Generic.List<GSTEntity.EntityPChild> rows, GSTEntity.EntityPChild row)
		{
			rows.Add(row);
		}

		/// <summary>Names this business object's requests in error reports.</summary>
		public string RequestId
		{
			get { return _requestId; }
		}
		readonly string _requestId = System.Guid.NewGuid().ToString();
			/// <summary>The rows as the byte[] the server object's members take.</summary>
		public byte[] EncodeAndCompressObject(object rows)
		{
			return bll_Util.ObjectToByteArray(rows);
		}
			/// <summary>Makes the entity the row's parent record.</summary>
		public void InitEntityProperties(GSTEntity.EntityPChild row, object entity)
		{
			row.AddParent(entity);
		}

		public void InsertChieldEntity(GSTEntity.EntityPChild row, object child)
		{
			row.ChildEntityList.Add(child);
		}

		/// <summary>A member-for-member copy of the row: it shares the parent record and the child list with the row.</summary>
		public GSTEntity.EntityPChild ShallowCopy_EntityPChild(GSTEntity.EntityPChild row)
		{
			return (GSTEntity.EntityPChild)typeof(object).GetMethod("MemberwiseClone", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(row, null);
		}

		public void InsertParentAndChildRecord(System.Collections.Generic.List<GSTEntity.EntityPChild> rows, GSTEntity.EntityPChild row)
		{
			rows.Add(row);
		}
			/// <summary>Fills and queues the rows under construction.</summary>
		public UtilityFunctions objUtilityFunctions
		{
			get { return UtilityFunctions.Instance; }
		}

		/// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
		public static MasterDBEncoding objMasterDBEncrytpion
		{
			get { return MasterDBEncoding.Instance; }
		}

		public sealed class UtilityFunctions
		{
			internal static readonly UtilityFunctions Instance = new UtilityFunctions();

			/// <summary>Makes the entity the row's parent record.</summary>
			public void RevertRecord(GSTEntity.EntityPChild row, object entity)
			{
				row.AddParent(entity);
			}

			public void GenerateRelationship(System.Collections.Generic.List<GSTEntity.EntityPChild> rows, GSTEntity.EntityPChild row)
			{
				rows.Add(row);
			}
		}

		public sealed class MasterDBEncoding
		{
			internal static readonly MasterDBEncoding Instance = new MasterDBEncoding();

			public byte[] EncodeToByte(object rows)
			{
				return bll_Util.ObjectToByteArray(rows);
			}
		}
			/// <summary>The row whose child list a detail record goes into: the row itself, once its parent is bound.</summary>
		public static GSTEntity.EntityPChild getParent(GSTEntity.EntityPChild row)
		{
			return row;
		}

		public static void BindDataToChild(GSTEntity.EntityPChild row, object child)
		{
			row.ChildEntityList.Add(child);
		}
			public static byte[] SerializeObjectToBytes(object rows)
		{
			return bll_Util.ObjectToByteArray(rows);
		}
			/// <summary>Makes the entity the row's parent record.</summary>
		public void routine_AddEntity(GSTEntity.EntityPChild row, object entity)
		{
			row.AddParent(entity);
		}

		public void routine_AddEntity(System.Collections.Generic.List<GSTEntity.EntityPChild> rows, GSTEntity.EntityPChild row)
		{
			rows.Add(row);
		}
			/// <summary>Makes the entity the row's parent record.</summary>
		public static void BindEntityClass(GSTEntity.EntityPChild row, object entity)
		{
			row.AddParent(entity);
		}
	}
}
