/*
 * Describes a data type with an optional firmware type name and an optional size. An empty string
 * and -1 act as the "not set" markers that the two Defined properties test.
 */
namespace Basler.AppColdFireGenI
{
	public class DataType : BaseObject
	{
		private int size;
		private string firmware_type;

		public DataType() :
			base()
		{
			this.firmware_type = string.Empty;
			this.size = -1;
		}

		public string FirmwareType
		{
			get
			{
				return firmware_type;
			}
			set
			{
				firmware_type = value;
			}
		}

		public int Size
		{
			get
			{
				return size;
			}
			set
			{
				size = value;
			}
		}

		public bool FirmwareTypeDefined
		{
			get
			{
				return firmware_type != string.Empty;
			}
		}

		/// <summary>
		/// Any value other than -1 counts as defined, including 0 and other negatives; assigning -1
		/// makes the size undefined again.
		/// </summary>
		public bool SizeDefined
		{
			get
			{
				return size != -1;
			}
		}
	}
}
