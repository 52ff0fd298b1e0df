/*
 * A Modbus category with a starting address plus attribute and element collections created at
 * construction; CompareTo orders categories by StartingAddress, the sort key of
 * ModbusCategoryCollection.
 */
using System;

namespace Basler.AppColdFireGenI
{
	public class ModbusCategory : BaseObject, IComparable
	{
		private int                       address;
		private ModbusAttributeCollection attrs;
		private ElementCollection         elements;

		public ModbusCategory()
		{
			attrs    = new ModbusAttributeCollection ();
			elements = new ElementCollection ();
		}

		/// <summary>
		/// Changing this after adding the category to a ModbusCategoryCollection leaves that sorted
		/// order stale.
		/// </summary>
		public int StartingAddress
		{
			get { return address;}
			set { address = value;}
		}

		public ModbusAttributeCollection Attributes
		{
			get { return attrs;}
		}

		public int CompareTo(object o)
		{
			ModbusCategory mbo;

			mbo = (ModbusCategory)o;
			return address.CompareTo(mbo.address);
		}

		public ElementCollection Elements
		{
			get { return elements; }
		}
	}
}
