/*
 * Organizes DNP binary output points into named categories ordered by insertion. Add assigns Order
 * from the current count, and CompareTo compares Order values. ReorderPoints gives the category's
 * points consecutive numbers from a start value and returns the following number, which a caller
 * can pass to the next category to number every output without gaps.
 */
namespace Basler.AppColdFireGenI
{
	public class DNPBinaryOutputCategory : BaseObject, System.IComparable
	{
		private DNPBinaryOutputPointCollection col;
		private int order;
		private Model m;
		public DNPBinaryOutputCategory()
		{
			col = new DNPBinaryOutputPointCollection();
		}
		public DNPBinaryOutputPointCollection Points
		{
			get{return col;}
		}

		public int Order
		{
			get{return order;}
			set{order = value;}
		}

		#region IComparable Members

		public int CompareTo(object o)
		{
			DNPBinaryOutputCategory bic = (DNPBinaryOutputCategory) o;
			return this.order.CompareTo(bic.order);
		}
		public int ReorderPoints(int startPointNumber)
		{
			// Example: a start of 5 with two points yields 5 and 6 and returns 7. A new collection
			// is needed because the old SortedList keeps its keys where their former numbers
			// placed them.
			DNPBinaryOutputPointCollection newCol = new DNPBinaryOutputPointCollection(); 
			foreach(DNPBinaryOutputPoint p in col)
			{
				p.PointNumber = startPointNumber;
				startPointNumber++;
				newCol.Add(p); 
			}
			this.col = newCol;
			return startPointNumber;

		}
		#endregion
		
		public Model Model
		{
			get{return m;}
			set{m = value;}
		}
	}

	public class DNPBinaryOutputCategoryCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPBinaryOutputCategoryCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}
		
		public void Add(DNPBinaryOutputCategory dbic)
		{
			// Categories with equal Order would compare as 0, and SortedList would throw
			// ArgumentException on the second. Taking Order from the count avoids this.
			dbic.Order = col.Count;
			col.Add(dbic, dbic);
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public DNPBinaryOutputCategory this[string name]
		{
			get
			{
				DNPBinaryOutputCategory ret = null;
				foreach (DNPBinaryOutputCategory c in this)
				{
					if(c.Name == name)
					{
						ret = c;
						break;
					}
				}
				return ret;
			}
		}

	}
}
