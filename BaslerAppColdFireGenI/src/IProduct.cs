/*
 * Exposes the product model that the data source parsers receive. Every collection is read-only by
 * reference but open to Add. Parsers resolve names and keys against collections that earlier
 * parsers filled, so data sources must load in dependency order.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Interface class to generlize product classes. This enables us to
	/// load features on a product basis
	/// </summary>
	public interface IProduct
	{
		/// <summary>
		/// Has both a getter and a setter, so the product name can be changed after the product is
		/// built.
		/// </summary>
		string ApplicationName
		{
			get;
			set;
		}

		// Convenience methods to gain access to our information
		DataTypeCollection				DataTypes				{ get; }
		DisplayFormatCollection			DisplayFormats			{ get; }
		UnitCollection					Units					{ get; }
		ConversionFactorCollection      Conversions				{ get; }
		ErrorCodeCollection				ErrorCodes				{ get; }
		AccessLevelCollection			AccessLevels			{ get; }
		DataEncodingCollection			DataEncodings			{ get; }
		CommunicationChannelCollection	CommunicationChannels	{ get; }
		ConfigOptionCollection			ConfigOptions			{ get; }
		GroupCollection					Groups					{ get; }
		ObjectCategoryCollection		ObjectCategories		{ get; }
		ObjectContainerCollection		Objects					{ get; }
		ElementTypeCollection			ElementTypes			{ get; }
		DisplayRangeCollection			DisplayRanges			{ get; }
		ElementAttributeCollectionCollection ElementAttributeCollections { get; }
		ListMappingCollection			ListMappings			{ get; }
		ElementCollection				Elements				{ get; }
		DigitalPointCollection			DigitalPoints			{ get; }
		DigitalPointCategoryCollection  DigitalPointCategories  { get; }
		DigitalPointAttributeCollection DigitalPointAttributes  { get; }
		BuildInfo						BuildInformation		{ get; }
		ModelCollection					Models					{ get; }
		ModbusCategoryCollection		ModbusCategories		{ get; }
		ModbusAttributeCollection		ModbusAttributes		{ get; }
		DNPClassCollection				DNPClasses				{ get; }
		DNPAnalogReadGroupCollection	DNPAnalogReadGroups		{ get; }
		DNPKeyTypeCollection			DNPKeyTypes				{ get; }
		DNPBinaryOutputFunctionTypeCollection DNPBinaryOutputFuncs { get; }
		/// <summary>
		/// The only collection the interface lets callers replace; the loader assigns it from the
		/// parsed config before any data source parser runs.
		/// </summary>
		BuildOptionsCollection					BuildOptions			{ get; set; }
	}
}
