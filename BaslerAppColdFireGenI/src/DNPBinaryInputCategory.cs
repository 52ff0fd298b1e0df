/*
 * Holds named categories of DNP binary input points. The collection's Add sets each category's
 * Order to the number of categories already present, so the first one added gets 0 and enumerates
 * first. ReorderPoints walks a category's points in their current order, gives them consecutive
 * numbers from the start value and returns one past the last.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPBinaryInputCategory.
	/// </summary>
	public class DNPBinaryInputCategory : BaseObject, System.IComparable
	{
		private DNPBinaryInputPointCollection col;
		private int order;
		private Model m;
		public DNPBinaryInputCategory()
		{
			col = new DNPBinaryInputPointCollection();
		}
		public DNPBinaryInputPointCollection Points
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
			DNPBinaryInputCategory bic = (DNPBinaryInputCategory) o;
			return this.order.CompareTo(bic.order);
		}
		public int ReorderPoints(int startPointNumber)
		{
			DNPBinaryInputPointCollection newCol = new DNPBinaryInputPointCollection(); 
			// Replacing col drops the old list, whose keys no longer match their numbers. Code
			// that fetched Points before this call still holds that old instance. An empty
			// category returns the start value unchanged.
			foreach(DNPBinaryInputPoint p in col)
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

	public class DNPBinaryInputCategoryCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPBinaryInputCategoryCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}
		
		public void Add(DNPBinaryInputCategory dbic)
		{
			// Taking Order from the count keeps the SortedList keys distinct, as long as nobody
			// changes Order later.
			dbic.Order = col.Count;
			col.Add(dbic, dbic);
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public DNPBinaryInputCategory this[string name]
		{
			get
			{
				DNPBinaryInputCategory ret = null;
				// Scans the categories in Order sequence and returns the first one with the given
				// name, or null.
				foreach (DNPBinaryInputCategory c in this)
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
