/*
 * Named set of ElementAttribute objects keyed by Name, which also carries the DataType that
 * Element.DataType reads.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ElementAttributeCollection : BaseObject, IEnumerable
	{
		private DataType dataType;
		private Hashtable col;
		
		public ElementAttributeCollection()
		{
			col = new Hashtable ();
		}

		public int Count
		{
			get{return col.Count;}
		}

		public void Add(ElementAttribute er)
		{
			// A duplicate name throws ArgumentException.
			col.Add(er.Name,er);
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		public ElementAttribute this[string name]
		{
			// Returns null for an unknown name.
			get	{return (ElementAttribute)col[name];}
		}

		public DataType DataType
		{
			get { return dataType;}
			set { dataType = value;}
		}
	}
}
