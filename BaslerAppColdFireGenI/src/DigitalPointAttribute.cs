/*
 * Defines named attributes of digital points and a collection that keys them by Name in a
 * Hashtable, for lookup by name and unordered enumeration.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{

	public class DigitalPointAttribute : BaseObject
	{
		public DigitalPointAttribute()
		{
		}
	}

	public class DigitalPointAttributeCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col;
		public DigitalPointAttributeCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}
		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
		public void Add(DigitalPointAttribute a)
		{
			// A duplicate name throws ArgumentException, and the indexer returns null for an
			// unknown name.
			col.Add(a.Name, a);
		}
		public DigitalPointAttribute this[string name]
		{
			get{return (DigitalPointAttribute) col[name];}
		}
		#endregion


	}
}
