/*
 * Defines named DNP classes, each carrying a FirmwareValue string, and a collection that finds
 * them by Name in a Hashtable.
 */
using System.Collections;
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPClass.
	/// </summary>
	public class DNPClass : BaseObject
	{
		private string firmwareValue;
		public DNPClass()
		{
		}

		public string FirmwareValue
		{
			get{return firmwareValue;}
			set{firmwareValue = value;}
		}
	}
	public class DNPClassCollection : System.Collections.IEnumerable
	{
		Hashtable col;
		
		public DNPClassCollection()
		{
			col = new Hashtable();
		}
		public DNPClass this[string name]
		{
			// Returns null for an unknown name. Add throws ArgumentException on a name already
			// present.
			get{return (DNPClass) col[name];}
		}
		public void Add(DNPClass c)
		{
			col.Add(c.Name, c);
		}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion
	}
}
