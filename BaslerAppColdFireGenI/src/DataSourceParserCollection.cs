using System.Collections;

namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Holds the data source parsers, keyed by data source name.
	/// </summary>
	public class DataSourceParserCollection
	{
		private Hashtable col;

		public DataSourceParserCollection()
		{
			col = new Hashtable();
		}

		public int Count
		{
			get
			{
				return col.Count;
			}
		}

		/// <summary>
		/// Returns null for an unknown source name rather than throwing.
		/// </summary>
		public IDataSourceParser this[ string sourcename ]
		{
			get
			{
				return (IDataSourceParser)col[sourcename];
			}
		}
		/// <summary>
		/// Parsers are keyed by DataSourceName, which must match the element name in the config's
		/// DataSources section; duplicates throw.
		/// </summary>
		public void Add(IDataSourceParser dsp)
		{
			col.Add(dsp.DataSourceName, dsp);
		}
	}
}
