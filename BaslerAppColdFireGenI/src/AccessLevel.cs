/*
 * Models access levels, each with a numeric Value and a list of aliases, and keeps them in a
 * collection ordered by Value. AccessLevelCollection stores each level as its own SortedList key,
 * so CompareTo sets both the iteration order and which levels count as duplicates. The name
 * indexer scans that ordered list.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class AccessLevel : BaseObject, System.IComparable
	{
		private AccessLevelAliasCollection aliases;
		private int val;



		public AccessLevel()
		{
			aliases = new AccessLevelAliasCollection();
		}
		public int Value
		{
			get { return val;}
			set { val = value; }
		}
		
		public AccessLevelAliasCollection Aliases
		{
			get { return aliases;}
		}

		#region IComparable Members

		public int CompareTo(object o)
		{
			// The cast throws InvalidCastException if o is not an AccessLevel.
			AccessLevel el = (AccessLevel) o;
			return this.val.CompareTo(el.val);
		}

		#endregion
	}

	public class AccessLevelCollection : System.Collections.IEnumerable
	{
		SortedList col;

		public AccessLevelCollection()
		{
			col = new SortedList();
		}
		public int Count{get{return col.Count;}}

		#region IEnumerable Members

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
		public void Add(AccessLevel al)
		{
			// A level whose Value equals one already stored compares as 0, so SortedList throws
			// ArgumentException. Set Value before Add, because the list does not re-sort later.
			col.Add(al,al);
		}
		public AccessLevel this[string name]
		{
			get
			{
				AccessLevel ret = null;
				// Scans in ascending Value order and returns the first level with a matching name,
				// or null if none matches.
				foreach (AccessLevel al in this)
				{
					if(name == al.Name)
					{
						ret = al;
						break;
					}
				}

				return ret;
			}

		}
		#endregion
	}
	public class AccessLevelAliasCollection : System.Collections.IEnumerable
	{
		ArrayList col;
		public AccessLevelAliasCollection()
		{
			col = new ArrayList();
		}
		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.GetEnumerator();
		}
		public int Count{get{return col.Count;}}
		public void Add(AccessLevelAlias alias)
		{
			col.Add(alias);
		}

	}
}
