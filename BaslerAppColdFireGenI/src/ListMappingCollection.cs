/*
 * Holds list mappings by Name in a Hashtable; duplicates make Add throw, unknown names read as
 * null, and enumeration order is undefined.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ListMappingCollection
	{
		private Hashtable col;

		public ListMappingCollection()
		{
			col = new Hashtable ();
		}

		public int Count
		{
			get {return col.Count;}
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public void Add(ListMapping lm)
		{
			col.Add(lm.Name,lm);
		}

		public ListMapping this[string name]
		{
			get {return (ListMapping)col[name];}
		}
	}
}
