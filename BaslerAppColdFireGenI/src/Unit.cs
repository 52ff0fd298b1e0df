/*
 * Describes a unit with an abbreviation, an optional conversion factor and an optional base unit.
 * A null reference means absent, and the two Has properties test for it.
 */
namespace Basler.AppColdFireGenI
{
	public class Unit : BaseObject
	{
		private string abbrev;
		private ConversionFactor conv;
		private Unit base_unit;

		/// <summary>
		/// Both links start null, so a new unit reports no conversion and no base unit until they
		/// are set.
		/// </summary>
		public Unit() :
			base()
		{
			this.base_unit = null;
			this.conv = null;
		}

		public string Abbreviation
		{
			get
			{
				return abbrev;
			}
			set
			{
				abbrev = value;
			}
		}

		public ConversionFactor Conversion
		{
			get
			{
				return conv;
			}
			set
			{
				conv = value;
			}
		}

		public bool HasConversion
		{
			get
			{
				return conv != null;
			}
		}

		public Unit BaseUnit
		{
			get
			{
				return base_unit;
			}
			set
			{
				base_unit = value;
			}
		}

		public bool HasBaseUnit
		{
			get
			{
				return base_unit != null;
			}
		}
	}
}
