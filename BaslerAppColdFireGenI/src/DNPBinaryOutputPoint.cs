/*
 * Maps one DNP binary output point number to its category, key type, function type, digital point
 * and element, plus integer set and reset values. Points sort by PointNumber, and the collection
 * stores each point as its own SortedList key, so it enumerates in ascending point number.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPBinaryOutputPoint.
	/// </summary>
	public class DNPBinaryOutputPoint : System.IComparable
	{
		private DNPBinaryOutputCategory dnpBoCat;
		private DNPKeyType keyType;
		private DNPBinaryOutputFunctionType funcType;
		private DigitalPoint dp;
		private Element e;
		/// <summary>
		/// setValue and resetValue default to 0 and are stored as given. Nothing here checks them
		/// against each other or against the function type.
		/// </summary>
		private int setValue;
		private int resetValue;
		private int number;

		public DNPBinaryOutputPoint()
		{
		}

		#region IComparable Members

		public int CompareTo(object o)
		{
			DNPBinaryOutputPoint p = (DNPBinaryOutputPoint) o;
			return this.PointNumber.CompareTo(p.PointNumber);
		}

		#endregion
		public DigitalPoint BinaryPoint
		{
			get{return dp;}
			set{dp = value;}
		}
		public DNPBinaryOutputCategory DNPCategory
		{
			get{return dnpBoCat;}
			set{dnpBoCat = value;}
		}
		
		public int PointNumber
		{
			get{return number;}
			set{number = value;}
		}
		public DNPKeyType KeyType
		{
			get{return keyType;}
			set{keyType = value;}
		}
		public Element Element
		{
			get{return e;}
			set{e = value;}
		}
		public DNPBinaryOutputFunctionType Function
		{
			get{return funcType;}
			set{funcType = value;}
		}
		public int SetValue
		{
			get{return setValue;}
			set{setValue = value;} 
		}
		public int ResetValue
		{
			get{return resetValue;}
			set{resetValue = value;} 
		}
		
	}
	public class DNPBinaryOutputPointCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPBinaryOutputPointCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}

		public void Add(DNPBinaryOutputPoint p)
		{
			// Equal PointNumbers compare as 0, so a second point with a number already present
			// throws ArgumentException. The number must be set before this call.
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
