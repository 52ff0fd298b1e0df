/*
 * Pairs an Element with a point number; CompareTo orders points by that number, which
 * DNPStringPointCollection uses as its sort key.
 */
using System;

namespace Basler.AppColdFireGenI
{
	public class DNPStringPoint : IComparable
	{
		private Element e;
		private int     number;

		public DNPStringPoint() {}

		public int CompareTo(object o)
		{
			DNPStringPoint p;

			// o must be a DNPStringPoint, or the cast throws.
			p = (DNPStringPoint)o;
			return PointNumber.CompareTo(p.PointNumber);
		}

		public Element Element
		{
			get { return e; } 
			set { e = value; }
		}

		public int PointNumber
		{
			get { return number; }
			set { number = value; }
		}
	}
}
