/*
 * Holds DNPKeyType objects in a Hashtable keyed by Name, so enumeration order is undefined and the
 * indexer returns null for an unknown name.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class DNPKeyTypeCollection : IEnumerable
	{
		private Hashtable col;

		public DNPKeyTypeCollection()
		{
			col = new Hashtable();
		}

		public int Count
		{
			get
			{
				return col.Values.Count;
			}
		}

		public DNPKeyType this[string t]
		{
			get
			{
				return (DNPKeyType)col[t];
			}
		}

		public void Add(DNPKeyType t)
		{
			// A duplicate name throws ArgumentException.
			col.Add(t.Name,t);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator ();
		}
	}
}
