/*
 * Holds the in-memory product model that the data source parsers fill. The constructor creates
 * every collection except the build options as an empty instance. Each get-only property returns
 * that same instance, so callers add into it directly rather than replacing it.
 * Product.CreateProduct builds one of these, sets BuildOptions from the parsed config, and gives
 * it as IProduct to every data source parser. The parsers then read and extend these shared
 * collections in the configured data source order. ApplicationName has no storage of its own and
 * forwards to the build information object.
 */
namespace Basler.AppColdFireGenI
{
	internal class AppProduct : IProduct
	{
		private DataTypeCollection				typeCol;
		private DisplayFormatCollection			dispFormats;
		private UnitCollection					units;
		private ConversionFactorCollection		conversions;
		private ErrorCodeCollection				errorCodes;
		private AccessLevelCollection			accessLevels;
		private DataEncodingCollection			dataEncodings;
		private CommunicationChannelCollection	commChannels;
		private ConfigOptionCollection			configOptions;
		private GroupCollection					groups;
		private ObjectCategoryCollection		objCats;
		private ObjectContainerCollection		objects;
		private ElementTypeCollection			elementTypes;
		private DisplayRangeCollection			displayRanges;
		private ElementAttributeCollectionCollection	elementAttributeCollections;
		private ListMappingCollection			listMappings;
		private ElementCollection				elements;
		private DigitalPointCollection			digitalpoints;
		private DigitalPointCategoryCollection  digitalPointCategories;
		private DigitalPointAttributeCollection digitalPointAttributes;
		private BuildInfo						buildInfo;
		private ModelCollection					models;
		private ModbusCategoryCollection		modbusCats;
		private ModbusAttributeCollection		modbusAttrs;
		private DNPClassCollection				dnpClasses;
		private DNPAnalogReadGroupCollection	dnpAnaReadGroups;
		private DNPKeyTypeCollection			dnpKeyTypes;
		private DNPBinaryOutputFunctionTypeCollection dnpBOFuncs;
		/// <summary>
		/// The constructor leaves this null; it only gets a value through the BuildOptions setter,
		/// so reading BuildOptions before that returns null.
		/// </summary>
		private BuildOptionsCollection			buildOptions;

		/// <summary>
		/// Creates each collection once. No property lets these instances be swapped, so they last
		/// for the whole life of the product and are shared by every parser that holds it.
		/// </summary>
		public AppProduct()
		{
			typeCol			= new DataTypeCollection();
			dispFormats		= new DisplayFormatCollection();
			units			= new UnitCollection();
			conversions		= new ConversionFactorCollection();
			errorCodes		= new ErrorCodeCollection();
			accessLevels	= new AccessLevelCollection();
			dataEncodings	= new DataEncodingCollection();
			commChannels	= new CommunicationChannelCollection();
			configOptions	= new ConfigOptionCollection();
			groups			= new GroupCollection();
			objCats			= new ObjectCategoryCollection();
			objects			= new ObjectContainerCollection();
			elementTypes    = new ElementTypeCollection();
			displayRanges   = new DisplayRangeCollection();
			elementAttributeCollections = new ElementAttributeCollectionCollection();
			listMappings	= new ListMappingCollection();
			elements		= new ElementCollection();
			digitalpoints	= new DigitalPointCollection();
			digitalPointCategories = new DigitalPointCategoryCollection();
			digitalPointAttributes = new DigitalPointAttributeCollection();
			// Must exist before ApplicationName is used, because that property reads and writes
			// straight through this object.
			buildInfo		= new BuildInfo();
			models			= new ModelCollection();
			modbusCats		= new ModbusCategoryCollection();
			modbusAttrs		= new ModbusAttributeCollection();
			dnpClasses		= new DNPClassCollection();
			dnpAnaReadGroups= new DNPAnalogReadGroupCollection();
			dnpKeyTypes		= new DNPKeyTypeCollection();
			dnpBOFuncs		= new DNPBinaryOutputFunctionTypeCollection();
		}

		/// <summary>
		/// The only collection property with a setter; the assigned collection replaces the field
		/// as it is, with no merge into an earlier value.
		/// </summary>
		public BuildOptionsCollection BuildOptions
		{
			get
			{
				return buildOptions;
			}
			set
			{
				buildOptions = value;
			}
		}

		/// <summary>
		/// Forwards to ProductName on the build information, so setting it here and setting
		/// BuildInformation.ProductName change the same value.
		/// </summary>
		public string ApplicationName
		{
			get
			{
				return buildInfo.ProductName;
			}
			set
			{
				buildInfo.ProductName = value;
			}
		}

		/// <summary>
		/// Hands out the live collection rather than a copy, so an Add through this property is
		/// seen by every later reader, such as the string parser that looks up the "String" type by
		/// name.
		/// </summary>
		public DataTypeCollection DataTypes
		{
			get
			{
				return typeCol;
			}
		}

		public DisplayFormatCollection DisplayFormats
		{
			get
			{
				return dispFormats;
			}
		}

		public UnitCollection Units
		{
			get
			{
				return units;
			}
		}

		public ConversionFactorCollection Conversions
		{
			get
			{
				return conversions;
			}
		}

		public ErrorCodeCollection ErrorCodes
		{
			get
			{
				return errorCodes;
			}
		}

		public AccessLevelCollection AccessLevels
		{
			get
			{
				return accessLevels;
			}
		}

		public DataEncodingCollection DataEncodings
		{
			get
			{
				return dataEncodings;
			}
		}

		public CommunicationChannelCollection CommunicationChannels
		{
			get
			{
				return commChannels;
			}
		}

		public ConfigOptionCollection ConfigOptions
		{
			get
			{
				return configOptions;
			}
		}

		public GroupCollection Groups
		{
			get
			{
				return groups;
			}
		}

		public ObjectCategoryCollection ObjectCategories
		{
			get
			{
				return objCats;
			}
		}

		public ObjectContainerCollection Objects
		{
			get
			{
				return objects;
			}
		}

		public ElementTypeCollection ElementTypes
		{
			get
			{
				return elementTypes;
			}
		}

		public DisplayRangeCollection DisplayRanges
		{
			get
			{
				return displayRanges;
			}
		}

		public ElementAttributeCollectionCollection ElementAttributeCollections
		{
			get
			{
				return elementAttributeCollections;
			}
		}

		public ListMappingCollection ListMappings
		{
			get
			{
				return listMappings;
			}
		}

		/// <summary>
		/// The DNP parsers resolve integer element keys through this collection and throw when a
		/// key is not found, so it has to be filled before they run.
		/// </summary>
		public ElementCollection Elements
		{
			get
			{
				return elements;
			}
		}

		/// <summary>
		/// The binary output mapping parser looks up digital points here by name, and an unknown
		/// name stops that parse.
		/// </summary>
		public DigitalPointCollection DigitalPoints
		{
			get
			{
				return digitalpoints;
			}
		}

	    public DigitalPointCategoryCollection DigitalPointCategories
		{
			get
			{
				return digitalPointCategories;
			}
		}

		public DigitalPointAttributeCollection DigitalPointAttributes
		{
			get
			{
				return digitalPointAttributes;
			}
		}

		public BuildInfo BuildInformation
		{
			get
			{
				return buildInfo;
			}
		}

		/// <summary>
		/// The DNP parsers walk this collection to give each model its own categories and string
		/// points, so models need to be loaded before those parsers run.
		/// </summary>
		public ModelCollection Models
		{
			get
			{
				return models;
			}
		}

		public ModbusCategoryCollection ModbusCategories
		{
			get
			{
				return modbusCats;
			}
		}

		public ModbusAttributeCollection ModbusAttributes
		{
			get
			{
				return modbusAttrs;
			}
		}

		public DNPClassCollection DNPClasses
		{
			get
			{
				return dnpClasses;
			}
		}

		public DNPAnalogReadGroupCollection DNPAnalogReadGroups
		{
			get
			{
				return dnpAnaReadGroups;
			}
		}

		/// <summary>
		/// The binary output mapping parser looks up key types by name, so these must be loaded
		/// before it.
		/// </summary>
		public DNPKeyTypeCollection DNPKeyTypes
		{
			get
			{
				return dnpKeyTypes;
			}
		}
		/// <summary>
		/// The binary output mapping parser looks up function types by name; an unknown name aborts
		/// the parse.
		/// </summary>
		public DNPBinaryOutputFunctionTypeCollection DNPBinaryOutputFuncs
		{
			get
			{
				return dnpBOFuncs;
			}
		}
	}
}
