/*
 * Maps each registered Group object to its own ElementCollection, so AddGroup must run before that
 * group's elements arrive; enumeration yields the ElementCollections, not the groups.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class GroupElementCollection : IEnumerable
	{
		private Hashtable col;

		public GroupElementCollection()
		{
			col = new Hashtable ();
		}

		public void AddGroup(Group g)
		{
			col.Add(g, new ElementCollection ());
		}

		public void AddElement(Element e)
		{
			ElementCollection ec;

			// Elements with no group or an unregistered group are dropped without error.
			ec = e.Group == null ? null : (ElementCollection)col[e.Group];
			if(ec != null)
			{
				ec.Add (e);
			}
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator ();
		}
	}
}
