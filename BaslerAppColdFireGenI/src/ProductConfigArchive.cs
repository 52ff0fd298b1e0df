/*
 * Holds the unpacked config archive in memory: one entry per file, with its name and contents as a
 * MemoryStream. Entries are keyed by name in a Hashtable, so looking up an absent name returns
 * null. The loader strips "./" from tar names, which lets lookups use plain relative paths such as
 * "manifest.xml".
 */
using System.Collections;
using System.IO;

namespace Basler.AppColdFireGenI
{
	internal class ProductConfigEntry
	{
		private string name;
		private MemoryStream s;

		public ProductConfigEntry()
		{
		}

		public string Name
		{
			get
			{
				return name;
			}
			set
			{
				name = value;
			}
		}

		/// <summary>
		/// The getter returns the same stream object each time, so a second reader starts wherever
		/// the first one left the position.
		/// </summary>
		public MemoryStream Contents
		{
			get
			{
				return s;
			}
			set
			{
				s = value;
			}
		}
	}

	internal class ProductConfigArchive
	{
		private ProductConfigEntryCollection entries;

		public ProductConfigArchive()
		{
			entries = new ProductConfigEntryCollection();
		}

		public ProductConfigEntry GetEntry(string name)
		{
			return entries[name];
		}

		public ProductConfigEntryCollection Entries
		{
			get
			{
				return entries;
			}
		}
	}

	internal class ProductConfigEntryCollection : IEnumerable
	{
		private Hashtable col;

		public ProductConfigEntryCollection()
		{
			col = new Hashtable();
		}

		public int Count
		{
			get
			{
				return col.Count;
			}
		}

		public ProductConfigEntry this[string name]
		{
			get
			{
				return (ProductConfigEntry)col[name];
			}
		}

		/// <summary>
		/// Hashtable.Add throws ArgumentException on a duplicate name and ArgumentNullException on
		/// a null name.
		/// </summary>
		public void Add(ProductConfigEntry e)
		{
			col.Add(e.Name, e);
		}

		/// <summary>
		/// Enumerates in hash order; a loop over entries that matches by name prefix sees them in
		/// no set sequence.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
	}
}
