/*
 * Stores object containers in a Hashtable keyed by Name; a duplicate name makes Add throw, unknown
 * names read as null, and enumeration order is undefined.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ObjectContainerCollection : IEnumerable
	{
		private Hashtable col;

		public ObjectContainerCollection()
		{
			col = new Hashtable ();

		}

		public int Count
		{
			get {return col.Count;}
		}

		public void Add(ObjectContainer oc)
		{
			col.Add(oc.Name,oc);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public ObjectContainer this[string name]
		{
			get {return (ObjectContainer)col[name];}
		}
	}
}
