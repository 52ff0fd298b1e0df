/*
 * Holds Modbus attributes by Name in a Hashtable, with a second lookup by category.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ModbusAttributeCollection : IEnumerable
	{
		private Hashtable col;

		public ModbusAttributeCollection()
		{
			col = new Hashtable ();
		}

		public int Count
		{
			get { return col.Count;}
		}

		public IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator ();
		}

		public void Add(ModbusAttribute mba)
		{
			col.Add(mba.Name,mba);
		}

		public ModbusAttribute this[string name]
		{
			get { return (ModbusAttribute)col[name];}
		}

		public ModbusAttribute this[ModbusCategory mc]
		{
			get {
				// Linear scan in undefined Hashtable order that returns the first attribute whose
				// category equals mc under ==, or null.
				foreach(ModbusAttribute mba in this)
				{
					if(mba.ModbusCategory == mc)
					{
						return mba;
					}
				}

				return null;
			}
		}
	}
}
