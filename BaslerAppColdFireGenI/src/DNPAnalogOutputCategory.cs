/*
 * Arranges DNP analog output points into named categories kept in insertion order. Add gives each
 * category an Order equal to the number of categories already present, and CompareTo sorts on
 * Order. ReorderPoints renumbers a category's points in their current order from a start value and
 * returns one past the last number used. Calling it on each category in turn, passing the returned
 * value, numbers all outputs without gaps.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPAnalogOutputCategory.
	/// </summary>
	public class DNPAnalogOutputCategory : BaseObject, System.IComparable
	{
		private DNPAnalogOutputPointCollection col;
		private int order;
		private Model m;

		public DNPAnalogOutputCategory()
		{
			col = new DNPAnalogOutputPointCollection();
		}
		public DNPAnalogOutputPointCollection Points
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
			DNPAnalogOutputCategory al = (DNPAnalogOutputCategory) o;
			return this.order.CompareTo(al.order);
		}
		public int ReorderPoints(int startPointNumber)
		{
			DNPAnalogOutputPointCollection newCol = new DNPAnalogOutputPointCollection(); 
			// The loop walks the old list's values in their existing order, which overwriting the
			// numbers does not disturb, so relative order is kept. A caller that took Points
			// before this call still holds the old instance.
			foreach(DNPAnalogOutputPoint p in col)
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

	public class DNPAnalogOutputCategoryCollection : System.Collections.IEnumerable
	{
		System.Collections.SortedList col;

		public DNPAnalogOutputCategoryCollection()
		{
			col = new System.Collections.SortedList();
		}
		public int Count{get{return col.Values.Count;}}
		
		public void Add(DNPAnalogOutputCategory dbic)
		{
			// Setting Order from the current count keeps the keys unique. Two categories with
			// equal Order would compare as 0, and SortedList would throw on the second.
			dbic.Order = col.Count;
			col.Add(dbic, dbic);
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public DNPAnalogOutputCategory this[string name]
		{
			get
			{
				DNPAnalogOutputCategory ret = null;
				// A linear scan in Order sequence that returns the first category with the given
				// name, or null.
				foreach (DNPAnalogOutputCategory c in this)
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
