/*
 * Is the contract each CSV data source parser fulfils; the loader finds parsers by DataSourceName
 * and sets Product before calling ParseCSVFile.
 */
using System.IO;

namespace Basler.AppColdFireGenI
{
	public interface IDataSourceParser
	{
		string DataSourceName
		{
			get;
		}

		IProduct Product
		{
			get;set;
		}

		/// <summary>
		/// Returns a count derived from the parser's line counter. An empty or invalid field stops
		/// the parse with an exception.
		/// </summary>
		int ParseCSVFile(Stream s, string filename);
	}
}
