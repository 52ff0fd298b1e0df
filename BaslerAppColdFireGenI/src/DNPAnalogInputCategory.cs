/*
 * Groups DNP analog input points into named categories and keeps the categories in the order they
 * were added. The collection's Add gives each category an Order equal to its insertion index, and
 * CompareTo sorts on Order, so enumeration follows insertion. ReorderPoints renumbers a category's
 * points from a given start and returns the next free number, ready for the next category.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPAnalogInputCategory.
	/// </summary>
	public class DNPAnalogInputCategory : BaseObject, System.IComparable
	{
		private DNPAnalogInputPointCollection col;
		private int order;
		private Model m;
		public DNPAnalogInputCategory()
		{
			col = new DNPAnalogInputPointCollection();
		}
		public DNPAnalogInputPointCollection Points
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
			DNPAnalogInputCategory al = (DNPAnalogInputCategory) o;
			return this.order.CompareTo(al.order);
		}
		public int ReorderPoints(int startPointNumber)
		{
			// The points are re-added to a new collection because the old SortedList does not
			// re-sort when a key's PointNumber changes. Example: a start of 10 with three points
			// gives 10, 11 and 12, and the method returns 13.
			DNPAnalogInputPointCollection newCol = new DNPAnalogInputPointCollection(); 
			foreach(DNPAnalogInputPoint p in col)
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

	public class DNPAnalogInputCategoryCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPAnalogInputCategoryCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}
		
		public void Add(DNPAnalogInputCategory dbic)
		{
			// Order is the count before insertion, so the first category gets 0 and the second
			// gets 1.
			dbic.Order = col.Count;
			col.Add(dbic, dbic);
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public DNPAnalogInputCategory this[string name]
		{
			get
			{
				DNPAnalogInputCategory ret = null;
				foreach (DNPAnalogInputCategory c in this)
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
