/*
 * Describes one band of a display range: a float minimum and maximum, an inclusivity flag for each
 * end, an out-of-range flag, a unit and a display format. The collection keeps each attribute as
 * its own SortedList key, so CompareTo sets the order in which bands are enumerated.
 */
using System;
namespace Basler.AppColdFireGenI
{
	
	public class DisplayRangeAttribute : BaseObject, System.IComparable
	{
		private Unit unit;
		private DisplayFormat dispFormat;
		private float minValue;
		private bool minInclusive;
		private float maxValue;
		private bool maxInclusive;
		private bool outOfRange;

		public DisplayRangeAttribute()
		{
		}

		#region IComparable Members

		/// <summary>
		/// Orders by minimum, then by maximum. A range flagged OutOfRange always sorts before
		/// ranges that are not flagged.
		/// </summary>
		public int CompareTo(object o)
		{
			int ret;
			DisplayRangeAttribute dra = (DisplayRangeAttribute) o;
			// The flags are checked before any bound, the receiver's flag first, so a flagged
			// band's bounds never enter the comparison.
			if(this.OutOfRange)
			{
				return -99999999;
			}
			if(dra.OutOfRange)
			{
				return 99999999;
			}

			// Example: bands 0–10 and 0–20 tie on the minimum, so the maximum decides and 0–10
			// comes first. Band 5–8 sorts after 0–20 on the minimum alone. The inclusivity flags
			// play no part.
			ret = this.minValue.CompareTo(dra.minValue);
			if(ret == 0)
			{
				ret = this.maxValue.CompareTo(dra.maxValue);
			}
			return ret;
		}

		#endregion

		public bool OutOfRange
		{
			get{return outOfRange;}
			set{outOfRange = value;}
		}
		
		public Unit Unit
		{
			get{return unit;}
			set{unit = value;}
		}

		public DisplayFormat DisplayFormat
		{
			get{return dispFormat;}
			set{dispFormat = value;}
		}

		public float MinimumValue
		{
			get{return minValue;}
			set{minValue = value;}
		}

		public bool MinimumInclusive
		{
			get{return minInclusive;}
			set{minInclusive = value;}
		}

		public float MaximumValue
		{
			get{return maxValue;}
			set{maxValue = value;}
		}

		public bool MaximumInclusive
		{
			get{return maxInclusive;}
			set{maxInclusive = value;}
		}
	}

	public class DisplayRangeAttributeCollection: System.Collections.IEnumerable
	{
		System.Collections.SortedList col;
		public DisplayRangeAttributeCollection()
		{
			col = new System.Collections.SortedList();
		}
		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public int Count{get{return col.Count;}}

		public void Add(DisplayRangeAttribute dra)
		{
			// Two unflagged bands with equal minimum and maximum compare as 0, so adding the
			// second throws ArgumentException.
			col.Add(dra,dra);
		}
	}

}
