/*
 * Keeps categories in a SortedList ordered by starting address via CompareTo; two categories with
 * the same address collide and the second Add throws.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ModbusCategoryCollection : IEnumerable
	{
		private SortedList col;

		public ModbusCategoryCollection()
		{
			col = new SortedList ();
		}

		public int Count
		{
			get {return col.Count;}
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public void Add(ModbusCategory c)
		{
			col.Add(c,c);
		}

		public ModbusCategory this[string name]
		{
			get {
				ModbusCategory mbc = null;

				// Linear scan by name; returns null if none matches.
				foreach(ModbusCategory c in this)
				{
					if(name == c.Name)
					{
						mbc = c;
						break;
					}
				}

				return mbc;
			}
		}
	}
}
