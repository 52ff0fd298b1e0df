/*
 * Defines named configuration options and a collection keyed by Name in a Hashtable, which gives
 * lookup by name and unordered enumeration.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for ConfigOption.
	/// </summary>
	public class ConfigOption : BaseObject
	{
		public ConfigOption()
		{
		}
	}

	public class ConfigOptionCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col;

		public ConfigOptionCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}

		public void Add(ConfigOption co)
		{
			// A name already present throws ArgumentException, and renaming an option later does
			// not change its key.
			col.Add(co.Name, co); 
		}

		public ConfigOption this[string name]
		{
			// An unknown name yields null rather than throwing.
			get{return (ConfigOption) col[name];}
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion
	}

}
