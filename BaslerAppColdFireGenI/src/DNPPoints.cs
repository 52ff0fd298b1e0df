/*
 * Gathers the DNP point map in one object: binary input, analog input, analog output and binary
 * output categories, plus string points. The constructor creates each collection, and the
 * properties are read-only, so none of them is null and callers fill them in place instead of
 * replacing them.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPPoints.
	/// </summary>
	public class DNPPoints
	{
		DNPBinaryInputCategoryCollection binInputCats;
		DNPAnalogInputCategoryCollection analogInputCats;
		DNPAnalogOutputCategoryCollection analogOutputCats;
		DNPBinaryOutputCategoryCollection binaryOutputCats;
		DNPStringPointCollection stringPoints;

		public DNPPoints()
		{
			binInputCats = new DNPBinaryInputCategoryCollection();
			analogInputCats = new DNPAnalogInputCategoryCollection();
			analogOutputCats = new DNPAnalogOutputCategoryCollection();
			binaryOutputCats = new DNPBinaryOutputCategoryCollection();
			stringPoints = new DNPStringPointCollection();
		}

		public DNPBinaryInputCategoryCollection BinInputCategories
		{
			get{return binInputCats;}
		}
		public DNPAnalogInputCategoryCollection AnalogInputCategories
		{
			get{return analogInputCats;}
		}
		public DNPAnalogOutputCategoryCollection AnalogOutputCategories
		{
			get{return analogOutputCats;}
		}
		public DNPBinaryOutputCategoryCollection BinaryOutputCategories
		{
			get{return binaryOutputCats;}
		}
		public DNPStringPointCollection StringPoints
		{
			get{return stringPoints;}
		}
	}
}
