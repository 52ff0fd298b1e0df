/*
 * Keeps elements in a SortedList keyed by Element.Key, so enumeration runs in ascending key order
 * and a duplicate key makes Add throw.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ElementCollection : IEnumerable
	{
		private SortedList col;
		
		public ElementCollection()
		{
			col = new SortedList ();
		}

		public int Count
		{
			get {return col.Count;}
		}
		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		/// <summary>
		/// Check this before Add to avoid the duplicate-key throw.
		/// </summary>
		public bool KeyExists(long key)
		{
			return col.ContainsKey (key);
		}

		public void Add(Element el)
		{
			col.Add(el.Key,el);
		}

		public int IndexOf(long key)
		{
			// Gives the position in key order, or -1 if the key is absent.
			return col.IndexOfKey (key);
		}

		public Element this[string name]
		{
			get	
			{
				Element el = null;

				// Linear scan that returns the first match in key order, or null.
				foreach(Element e in this)
				{
					if(e.Name == name)
					{
						el = e;
						break;
					}
				}

				return el;
			}
		}

		public Element this[long key]
		{
			get {return (Element)col[key];}
		}
	}
}
