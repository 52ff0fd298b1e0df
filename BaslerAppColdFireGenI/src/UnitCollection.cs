/*
 * Keeps units in an ArrayList in insertion order, so duplicates are allowed.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class UnitCollection : IEnumerable
	{
		private ArrayList col;

		public UnitCollection()
		{
			col = new ArrayList();
		}
		public int Count
		{
			get
			{
				return col.Count;
			}
		}

		public IEnumerator GetEnumerator()
		{
			return col.GetEnumerator();
		}

		public void Add(Unit u)
		{
			col.Add(u);
		}

		/// <summary>
		/// Linear search using ordinal, case-sensitive string equality. With duplicate names the
		/// first added unit wins, and no match returns null.
		/// </summary>
		public Unit this[string name]
		{
			get
			{
				Unit ret = null;
				foreach(Unit u in this)
				{
					if(u.Name == name)
					{
						ret = u;
						break;
					}
				}
				return ret;
			}
		}
	}
}
