/*
 * Stores data types in a Hashtable keyed by Name. Adding a second type with the same name throws
 * ArgumentException, looking up an unknown name returns null, and enumeration follows hash order
 * rather than insertion order.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class DataTypeCollection : IEnumerable
	{
		private Hashtable col;

		public DataTypeCollection()
		{
			col = new Hashtable();
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public int Count
		{
			get
			{
				return col.Count;
			}
		}

		public DataType this[string typename]
		{
			get
			{
				return (DataType)col[typename];
			}
		}

		public void Add(DataType t)
		{
			col.Add(t.Name, t);
		}
	}
}
