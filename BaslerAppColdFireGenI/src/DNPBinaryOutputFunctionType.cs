/*
 * Defines named function types for DNP binary outputs and a Hashtable-backed collection that looks
 * them up by Name, in no defined order.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPBinaryOutputFunctionType.
	/// </summary>
	public class DNPBinaryOutputFunctionType : BaseObject
	{
		public DNPBinaryOutputFunctionType()
		{
		}
	}
	public class DNPBinaryOutputFunctionTypeCollection : System.Collections.IEnumerable
	{
		Hashtable col;
		
		public DNPBinaryOutputFunctionTypeCollection()
		{
			col = new Hashtable();
		}
		public int Count{get{return col.Values.Count;}}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}
		public void Add(DNPBinaryOutputFunctionType t)
		{
			// A duplicate name throws ArgumentException, and the indexer returns null for a name
			// not added.
			col.Add(t.Name, t);
		}
		public DNPBinaryOutputFunctionType this[string n]
		{
			get{return (DNPBinaryOutputFunctionType) col[n];}
		}
		#endregion
	}
}
