/*
 * Keeps components in a SortedList keyed by Value, so components added as 2, 0, 1 enumerate as 0,
 * 1, 2, and a repeated value makes Add throw.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ListMappingComponentCollection : IEnumerable
	{
		private SortedList col;

		public ListMappingComponentCollection()
		{
			col = new SortedList ();
		}

		public int Count
		{
			get { return col.Count;}
		}

		public void Add(ListMappingComponent lmc)
		{
			col.Add(lmc.Value,lmc);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator ();
		}

		public ListMappingComponent this[int val]
		{
			// Takes a component value, not a position; returns null if the value is absent.
			get { return (ListMappingComponent)col[val]; }
		}
	}
}
