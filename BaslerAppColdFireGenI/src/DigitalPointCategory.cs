/*
 * Defines named categories of digital points, each with an abbreviation and its own point
 * collection, and a Hashtable-backed collection of categories keyed by Name.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DigitalPointCategory.
	/// </summary>
	public class DigitalPointCategory : BaseObject
	{
		private DigitalPointCollection points;
		private string abbrev;
		public DigitalPointCategory()
		{
			// The point list is created here and can only be read, so points are added to it in
			// place. This class does not set DigitalPoint.Category.
			points = new DigitalPointCollection();
		}
		public DigitalPointCollection Points
		{
			get{return points;}
		}
		public string Abbreviation
		{
			get{return this.abbrev;}
			set{this.abbrev = value;}
		}
	}
	public class DigitalPointCategoryCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col;

		public DigitalPointCategoryCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}

		public DigitalPointCategory this[string name]
		{
			get{return (DigitalPointCategory) col[name];}
		}

		public void Add(DigitalPointCategory cat)
		{
			// A duplicate name throws ArgumentException, and the indexer returns null for an
			// unknown name.
			col.Add(cat.Name, cat);
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion
	}

}
