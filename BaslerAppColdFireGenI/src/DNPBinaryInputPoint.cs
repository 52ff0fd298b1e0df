/*
 * Ties a DNP binary input point number to its category, DNP class and underlying digital point.
 * The collection keys each point by itself in a SortedList, so CompareTo on PointNumber gives
 * ascending enumeration and treats equal numbers as the same key.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPBinaryInputPoint.
	/// </summary>
	public class DNPBinaryInputPoint : System.IComparable
	{
		private DNPBinaryInputCategory dnpBiCat;
		private DNPClass dnpClass;
		private DigitalPoint dp;
		private int number;

		public DNPBinaryInputPoint()
		{ 
		}

		#region IComparable Members

		public int CompareTo(object o)
		{
			DNPBinaryInputPoint p = (DNPBinaryInputPoint) o;
			return this.PointNumber.CompareTo(p.PointNumber);
		}

		#endregion
		public DNPClass Class
		{
			get{return dnpClass;}
			set{dnpClass = value;}
		}
		public DigitalPoint BinaryPoint
		{
			get{return dp;}
			set{dp = value;}
		}
		public DNPBinaryInputCategory DNPCategory
		{
			get{return dnpBiCat;}
			set{dnpBiCat = value;}
		}
		
		public int PointNumber
		{
			get{return number;}
			set{number = value;}
		}
	}
	public class DNPBinaryInputPointCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPBinaryInputPointCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}

		public void Add(DNPBinaryInputPoint p)
		{
			// A repeated PointNumber throws ArgumentException. The list never re-sorts, so set
			// PointNumber before Add, or rebuild the collection as ReorderPoints does.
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
