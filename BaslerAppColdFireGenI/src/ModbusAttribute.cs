/*
 * Plain data for a Modbus attribute: the category it belongs to and whether it is writable, which
 * defaults to false.
 */
namespace Basler.AppColdFireGenI
{
	public class ModbusAttribute : BaseObject
	{
		private ModbusCategory mbc;
		private bool           writable;

		public ModbusAttribute()
		{
		}

		public ModbusCategory ModbusCategory
		{
			get { return mbc; }
			set { mbc = value; }
		}

		public bool IsWritable
		{
			get { return writable; }
			set { writable = value; }
		}
	}
}
