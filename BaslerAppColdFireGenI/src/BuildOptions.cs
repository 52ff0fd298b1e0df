/*
 * Models build options as named modules, each holding an ordered list of key/value pairs. The
 * config parser creates one module per child element of the build options section, adds it under
 * its name, and then appends a pair for each of that element's children. Lookups by module name
 * return null when the name is absent.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class BuildOptionModule
	{
		private string name;
		private OptionModuleCollection col;

		public BuildOptionModule(string name)
		{
			col = new OptionModuleCollection();
			this.name = name;
		}
		public string Name
		{
			get
			{
				return name;
			}
		}

		public OptionModuleCollection Options
		{
			get
			{
				return col;
			}
		}
	}

	public class BuildOptionsCollection : IEnumerable
	{
		private Hashtable col;

		public BuildOptionsCollection()
		{
			col = new Hashtable();
		}

		/// <summary>
		/// Hashtable.Add throws ArgumentException when the name is already present, so two modules
		/// with the same name stop config parsing.
		/// </summary>
		public void Add(string name, BuildOptionModule bo)
		{
			col.Add(name, bo);
		}

		/// <summary>
		/// Returns null for a name that is not present, instead of throwing.
		/// </summary>
		public BuildOptionModule this[string indx]
		{
			get
			{
				if(col.ContainsKey( indx ))
				{
					return (BuildOptionModule)col[indx];
				}
				return null;
			}
		}

		public bool OptionDefined(string opt)
		{
			return col.ContainsKey(opt);
		}

		public int Count
		{
			get
			{
				return col.Values.Count;
			}
		}

		/// <summary>
		/// Enumerates the modules in hash order, not in the order they were added.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
	}

	public class OptionPair
	{
		private string key, val;

		public OptionPair(string key, string val)
		{
			this.key = key;
			this.val = val;
		}

		public string Key
		{
			get
			{
				return key;
			}
		}

		public string Value
		{
			get
			{
				return val;
			}
		}
	}

	/// <summary>
	/// ArrayList keeps the pairs in the order they were added, and duplicate keys are allowed.
	/// </summary>
	public class OptionModuleCollection : IEnumerable
	{
		private ArrayList col;

		public OptionModuleCollection()
		{
			col = new ArrayList();
		}

		public int Count
		{
			get
			{
				return col.Count;
			}
		}

		public void Add( OptionPair op)
		{
			col.Add(op);
		}

		public IEnumerator GetEnumerator()
		{
			return col.GetEnumerator();
		}
	}
}
