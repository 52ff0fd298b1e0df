/*
 * Models a digital point with a number, an output flag, a firmware name, a boundary string, an
 * owning category, a set of attributes and a list of models. A collection orders the points by
 * number. DigitalPointCollection keys each point by itself in a SortedList, so CompareTo on the
 * point number sets the order of enumeration and rejects equal numbers. Lookup by name scans that
 * ordered list.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class DigitalPoint : BaseObject, System.IComparable
	{
		private int number;
		private bool isoutput;
		private string firmwareName;
		private string boundary;

		private ObjectContainer obj; 

		private DigitalPointCategory cat;
		private DigitalPointAttributeCollection attrs;
		private ModelCollection models;
		public DigitalPoint()
		{
			// Models and Attributes are created here and exposed read-only, so they are never
			// null. Object and Category stay null until they are assigned.
			models = new ModelCollection();
			attrs = new DigitalPointAttributeCollection();
		}

		public bool IsOutput
		{
			get { return isoutput;}
			set { isoutput = value; }
		}
		
		public ObjectContainer Object
		{
			get { return obj;}
			set { obj = value; }
		}

		public string FirmwareName
		{
			get { return firmwareName;}
			set { firmwareName = value; }
		}
		public string Boundary
		{
			get { return boundary;}
			set { boundary = value; }
		}
		public ModelCollection Models
		{
			get { return models; }
		}
		public DigitalPointAttributeCollection Attributes
		{
			get { return attrs;}
		}
		public int PointNumber
		{
			get { return number;}
			set { number = value; }
		}
		public DigitalPointCategory Category
		{
			get{ return cat;}
			set { cat = value; }
		}

		

		#region IComparable Members

		public int CompareTo(object o)
		{
			DigitalPoint el = (DigitalPoint)o;
			return number.CompareTo(el.number);
		}

		#endregion
	}

	public class DigitalPointCollection : System.Collections.IEnumerable
	{
		SortedList col;
		public DigitalPointCollection()
		{
			col = new SortedList();
		}
		public int Count{get{return col.Count;}}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
		public void Add(DigitalPoint dp)
		{
			// Set PointNumber before Add. A number already in the list throws ArgumentException,
			// and later changes do not move the point.
			col.Add(dp, dp);
		}
		public DigitalPoint this[string name]
		{
			get
			{
				DigitalPoint ret = null;
				foreach (DigitalPoint dp in this)
				{
					// The first match in ascending point-number order wins. Returns null when no
					// name matches.
					if (dp.Name == name)
					{
						ret = dp;
						break;
					}
				}
				return ret;
			}
		}
		#endregion

	}

}
