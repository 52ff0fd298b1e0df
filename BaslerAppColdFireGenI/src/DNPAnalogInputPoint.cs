/*
 * Links one DNP analog input point number to its category, DNP class, read function and element.
 * Points compare by PointNumber, and the collection uses each point as its own SortedList key, so
 * it enumerates in ascending point number.
 */
namespace Basler.AppColdFireGenI
{
	public class DNPAnalogInputPoint: System.IComparable
	{
		private DNPAnalogInputCategory dnpCat;
		private DNPClass dnpClass;
		private DNPAnalogReadFunc func;
		private Element e;
		private int point;

		public DNPAnalogInputPoint()
		{
		}

		#region IComparable Members

		public int CompareTo(object o)
		{
			DNPAnalogInputPoint p = (DNPAnalogInputPoint) o;
			return this.PointNumber.CompareTo(p.PointNumber);
		}

		#endregion
		public DNPClass Class
		{
			get{return dnpClass;}
			set{dnpClass = value;}
		}
		public DNPAnalogInputCategory DNPCategory
		{
			get{return dnpCat;}
			set{dnpCat = value;}
		}
		
		public Element Element
		{
			get{return e;}
			set{e = value;}
		}
		
		public DNPAnalogReadFunc ReadFunc
		{
			get{return func;}
			set{func = value;}
		}
		
		public int PointNumber
		{
			get{return point;}
			set{point = value;}
		}
	}

	public class DNPAnalogInputPointCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPAnalogInputPointCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}

		public void Add(DNPAnalogInputPoint p)
		{
			// Two points with the same PointNumber compare as 0, so SortedList throws
			// ArgumentException. Changing PointNumber after Add does not re-sort the list, which
			// is why ReorderPoints builds a new collection.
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
