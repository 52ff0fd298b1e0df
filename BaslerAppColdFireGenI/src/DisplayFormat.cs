/*
 * Defines named display formats with an optional platform encoding string, and a collection that
 * finds formats by Name.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DisplayFormat.
	/// </summary>
	public class DisplayFormat : BaseObject
	{
		private string platformEncoding;
		public DisplayFormat()
		{
			platformEncoding = string.Empty;
		}

		public bool HasPlatformEncodingDefined
		{
			// Compares against the empty string the constructor stores, so a format counts as
			// defined once any other value is set. Assigning null also makes this true.
			get {return platformEncoding != string.Empty;}
		}
		public string PlatformEncoding
		{
			get{return platformEncoding;}
			set{platformEncoding = value;}
		}
	}


	public class DisplayFormatCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col = new System.Collections.Hashtable();

		public DisplayFormatCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}

		public void Add(DisplayFormat df)
		{
			// A name already present throws ArgumentException, and the indexer returns null for a
			// missing name.
			col.Add(df.Name, df);
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public DisplayFormat this[string name]
		{
			get{return (DisplayFormat) col[name];}
		}
	}

}
