/*
 * Stores ElementType objects in a Hashtable keyed by Name; a duplicate name makes Add throw and
 * the indexer returns null for an unknown name.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ElementTypeCollection : IEnumerable 
	{
		private Hashtable col;

		public ElementTypeCollection()
		{
			col = new Hashtable ();

		}

		public int Count
		{
			get {return col.Count;}
		}

		public void Add(ElementType oc)
		{
			col.Add(oc.Name,oc);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public ElementType this[string name]
		{
			get {return (ElementType)col[name];}
		}
	}
}
