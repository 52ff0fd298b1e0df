/*
 * Describes the data sources named in the config and the files that belong to each one. InfoSource
 * compares by its order number. InfoSourceCollection keeps its items in a SortedList keyed by the
 * InfoSource itself, so enumeration yields sources in ascending order. The config parser numbers
 * sources 0, 1, 2 in document order, so parsing follows the order they are listed.
 */
using System;
using System.Collections;

namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// An InfoSource is a way for us to visualize how our data files need to
	/// be loaded into memory, and what information each one contains.
	/// </summary>
	internal class InfoSource : IComparable
	{
		private InfoSourceFileCollection col;
		private string name;
		private int order;

		public InfoSource(string name, int order)
		{
			col = new InfoSourceFileCollection();
			this.name = name;
			this.order = order;
		}

		public string Name
		{
			get
			{
				return name;
			}
		}

		public InfoSourceFileCollection Sources
		{
			get
			{
				return col;
			}
		}

		#region IComparable Members

		/// <summary>
		/// Throws InvalidCastException if the argument is not an InfoSource.
		/// </summary>
		public int CompareTo(object o)
		{
			InfoSource other = (InfoSource)o;
			return order.CompareTo(other.order);
		}

		#endregion
	}

	internal class InfoSourceCollection : IEnumerable
	{
		private SortedList col;

		public InfoSourceCollection()
		{
			col = new SortedList();
		}

		public void Add(InfoSource infosrc)
		{
			// Uses the object as its own key, so two sources with the same order compare equal,
			// and SortedList.Add throws ArgumentException for the second one.
			col.Add(infosrc, infosrc);
		}

		public int Count
		{
			get
			{
				return col.Values.Count;
			}
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
	}

	internal class InfoSourceFile
	{
		private string filename;

		public InfoSourceFile(string filename)
		{
			this.filename = filename;
		}

		public string FileName
		{
			get
			{
				return filename;
			}
		}
	}

	/// <summary>
	/// ArrayList keeps files in the order they were added, which is the order their Source elements
	/// appear.
	/// </summary>
	internal class InfoSourceFileCollection : IEnumerable
	{
		private ArrayList col;

		public InfoSourceFileCollection()
		{
			col = new ArrayList();
		}

		public IEnumerator GetEnumerator()
		{
			return col.GetEnumerator();
		}

		public void Add(InfoSourceFile f)
		{
			col.Add(f);
		}

		public int Count
		{
			get
			{
				return col.Count;
			}
		}
	}
}
