/*
 * Ties one DNP analog output point number to its category, key type and element. The collection
 * keys each point by itself in a SortedList, so CompareTo on PointNumber gives ascending
 * enumeration.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPAnalogOutputPoint.
	/// </summary>
	public class DNPAnalogOutputPoint : System.IComparable
	{
		private DNPAnalogOutputCategory dnpCat;
		private DNPKeyType keyType;
		private Element e;
		private int point;

		public DNPAnalogOutputPoint()
		{
		}

		#region IComparable Members

		public int CompareTo(object o)
		{
			DNPAnalogOutputPoint p = (DNPAnalogOutputPoint) o;
			return this.PointNumber.CompareTo(p.PointNumber);
		}

		#endregion
		public DNPKeyType KeyType
		{
			get{return keyType;}
			set{keyType = value;}
		}
		public DNPAnalogOutputCategory DNPCategory
		{
			get{return dnpCat;}
			set{dnpCat = value;}
		}
		
		public Element Element
		{
			get{return e;}
			set{e = value;}
		}
		
		public int PointNumber
		{
			get{return point;}
			set{point = value;}
		}
	}

	public class DNPAnalogOutputPointCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPAnalogOutputPointCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}

		public void Add(DNPAnalogOutputPoint p)
		{
			// A point whose PointNumber matches one already stored throws ArgumentException.
			// PointNumber must be final before Add, because the list is not re-sorted afterwards.
			col.Add(p, p);
		}
		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion
	}

}
