/*
 * Holds models by Name in a Hashtable; a duplicate name makes Add throw and the indexer returns
 * null for unknown names.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ModelCollection : IEnumerable
	{
		private Hashtable col;

		public ModelCollection()
		{
			col = new Hashtable ();
		}

		public int Count
		{
			get { return col.Count; }
		}

		public Model this[string name]
		{
			get { return (Model)col[name];}
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator ();
		}

		public void Add(Model m)
		{
			col.Add(m.Name, m);
		}

		public void Add(ModelCollection mc)
		{
			// A duplicate partway through throws, leaving the earlier models added.
			foreach(Model m in mc)
			{
				Add (m);
			}
		}
	}
}
