/*
 * Stores groups in a Hashtable keyed by Name; duplicate names make Add throw, unknown names read
 * as null, and enumeration order is undefined.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class GroupCollection : IEnumerable
	{
		private Hashtable col;

		public GroupCollection()
		{
			col = new Hashtable();
		}

		public int Count
		{
			get {return col.Count;}
		}

		public void Add(Group g)
		{
			col.Add(g.Name,g);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public Group this[string name]
		{
			get {return (Group)col[name];}
		}
	}
}
