/*
 * Defines named data encodings and a Hashtable-backed collection that finds them by Name and
 * enumerates them in no defined order.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DataEncoding.
	/// </summary>
	public class DataEncoding : BaseObject
	{
		public DataEncoding()
		{
		}
	}

	public class DataEncodingCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col;
		public DataEncodingCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public DataEncoding this[string name]
		{
			get{return (DataEncoding) col[name];}
		}
		public void Add(DataEncoding de)
		{
			// A duplicate name throws ArgumentException, and the indexer returns null for a
			// missing name.
			col.Add(de.Name, de);
		}
	}
}
