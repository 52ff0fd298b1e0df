/*
 * Describes DNP analog read groups and read functions. Each group owns a list of read functions,
 * and each function names its group and a DataType. Groups are found by name in a Hashtable, and
 * within a group a function is found by scanning the list for a matching DataType.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPAnalogReadGroup.
	/// </summary>
	public class DNPAnalogReadGroup : BaseObject
	{
		DNPAnalogReadFuncCollection col;
		
		public DNPAnalogReadGroup()
		{
			col = new DNPAnalogReadFuncCollection();
		}

		public DNPAnalogReadFuncCollection ReadFuncs
		{
			get{return col;}
		}
	}

	public class DNPAnalogReadGroupCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col;
		
		public DNPAnalogReadGroupCollection()
		{
			col = new Hashtable();
		}
		public int Count{get{return col.Values.Count;}}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
		public void Add(DNPAnalogReadGroup g)
		{
			// A duplicate group name throws ArgumentException, and the indexer returns null for an
			// unknown name.
			col.Add(g.Name, g);
		}
		public DNPAnalogReadGroup this[string name]
		{
			get{return (DNPAnalogReadGroup) col[name];}
		}
		#endregion
	}
	public class DNPAnalogReadFunc
	{
		DNPAnalogReadGroup g;
		DataType t;
		public DNPAnalogReadFunc()
		{
		}
		public DNPAnalogReadGroup ReadGroup
		{
			get{return g;}
			set{g = value;}
		}
		public DataType Type
		{
			get{return t;}
			set{t = value;}
		}
	}

	public class DNPAnalogReadFuncCollection : System.Collections.IEnumerable
	{
		ArrayList col;
		
		public DNPAnalogReadFuncCollection()
		{
			col = new System.Collections.ArrayList();
		}

		public int Count{get{return col.Count;}}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.GetEnumerator();
		}
		public void Add(DNPAnalogReadFunc f)
		{
			// Add does not set the function's ReadGroup and does not reject a second function of
			// the same Type, so the DataType indexer returns the earliest match.
			col.Add(f);
		}
		public DNPAnalogReadFunc this[DataType t]
		{
			get
			{
				DNPAnalogReadFunc ret = null;
				foreach (DNPAnalogReadFunc f in this)
				{
					// Matching uses ==, which compares references for a class that does not
					// overload it. The indexer returns null when nothing matches.
					if(f.Type == t)
					{
						ret = f;
						break;
					}
				}
				return ret;
			}
		}
		


		#endregion
	}
}
