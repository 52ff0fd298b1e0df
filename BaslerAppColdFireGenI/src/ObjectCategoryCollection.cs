/*
 * Stores object categories in a Hashtable keyed by Name; a duplicate name makes Add throw, the
 * indexer returns null for unknown names, and enumeration order is undefined.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ObjectCategoryCollection : IEnumerable
	{
		private Hashtable col;

		public ObjectCategoryCollection()
		{
			col = new Hashtable ();

		}

		public int Count
		{
			get {return col.Count;}
		}

		public void Add(ObjectCategory oc)
		{
			col.Add(oc.Name,oc);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public ObjectCategory this[string name]
		{
			get {return (ObjectCategory)col[name];}
		}
	}
}
