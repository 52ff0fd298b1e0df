/*
 * Keeps points in a SortedList keyed by the point itself, so enumeration runs in ascending
 * PointNumber order.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class DNPStringPointCollection : IEnumerable
	{
		private SortedList col;

		public DNPStringPointCollection()
		{
			col = new SortedList();
		}

		public int Count
		{
			get
			{
				return col.Values.Count;
			}
		}

		public void Add(DNPStringPoint p)
		{
			// Two points with equal numbers collide, and the second Add throws.
			col.Add(p,p);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator ();
		}
	}
}
