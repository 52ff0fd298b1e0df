/*
 * Defines a named display range that owns a sorted set of range attributes, a set of config
 * options and an encoding string. A collection looks ranges up by Name.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DisplayRange.
	/// </summary>
	public class DisplayRange : BaseObject
	{
		DisplayRangeAttributeCollection ranges;
		ConfigOptionCollection configOpts;
		string ixsatroEncoding;

		public DisplayRange()
		{
			// Both child collections are created here and exposed read-only, so they are filled in
			// place. IxsatroEncoding stays null until it is set.
			ranges = new DisplayRangeAttributeCollection();
			configOpts = new ConfigOptionCollection();
		}
		public DisplayRangeAttributeCollection Ranges
		{
			get{return ranges;}
		}
		public ConfigOptionCollection ConfigOptions
		{
			get{return configOpts;}
		}
		public string IxsatroEncoding
		{
			get{return ixsatroEncoding;}
			set{ixsatroEncoding = value;}
		}


	}
	public class DisplayRangeCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col;
		public DisplayRangeCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}

		public void Add(DisplayRange g)
		{
			// A duplicate name throws ArgumentException, and a missing name reads as null.
			col.Add(g.Name, g);
		}
		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public DisplayRange this[string name]
		{
			get{return (DisplayRange) col[name];}
		}

	}
}
