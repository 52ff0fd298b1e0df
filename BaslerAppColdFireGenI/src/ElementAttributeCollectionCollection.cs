/*
 * Stores ElementAttributeCollection objects by their Name in a Hashtable: a duplicate name makes
 * Add throw, an unknown name reads as null, and enumeration order is undefined.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ElementAttributeCollectionCollection : IEnumerable
	{
		private Hashtable col;

		public ElementAttributeCollectionCollection()
		{
			col = new Hashtable();
		}

		public void Add(ElementAttributeCollection eac)
		{
			col.Add(eac.Name,eac);
		}

		public int Count
		{
			get {return col.Count;}
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator ();
		}

		public ElementAttributeCollection this[string name]
		{
			get {return (ElementAttributeCollection)col[name];}
		}
	}
}
