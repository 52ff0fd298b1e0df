namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// A class used to store input file information, so that
	/// the file can find and load the parsers for each file needing to be
	/// processed.
	/// </summary>
	internal class ProductConfigInfo
	{
		private IProduct			prod;
		// A data source is an external data file
		private InfoSourceCollection dataSources; 
		// Build options to include in the program
		private BuildOptionsCollection buildOpts;
		// Data Source parsers
		private DataSourceParserCollection dataParsers;

		/// <summary>
		/// Constructor to prepare our instances for allocation
		/// </summary>
		public ProductConfigInfo()
		{
			dataSources = new InfoSourceCollection();
			buildOpts   = new BuildOptionsCollection();
			dataParsers = new DataSourceParserCollection();
		}

		public IProduct Product
		{
			get
			{
				return prod;
			}
			set
			{
				prod = value;
			}
		}

		public InfoSourceCollection DataSources
		{
			get
			{
				return dataSources;
			}
		}

		public BuildOptionsCollection Options
		{
			get
			{
				return buildOpts;
			}
		}

		public DataSourceParserCollection DataParsers
		{
			get
			{
				return dataParsers;
			}
		}
	}
}
