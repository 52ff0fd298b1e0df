/*
 * Reads a CSV of DNP classes with Name, Description and Firmware Value columns, and adds one
 * DNPClass per row to Product.DNPClasses. All three fields are required after trimming. The DNP
 * input mapping parsers look classes up in this collection by Name, so this parser must run before
 * them.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPClassParser : IDataSourceParser {
		enum HdrIndex {Name, Description, FirmwareValue}
		static string[] hdr = {"Name", "Description", "Firmware Value"};
		IProduct product;

		public string DataSourceName {get{return "DNPClasses";}}
		public IProduct Product {
			get {return product;}
			set {product = value;}
		}
		public int ParseCSVFile(Stream strm, string filename) {
			string[] row;
			CSVFile csv = new CSVFile(strm);
			CSVStatistics stats = new CSVStatistics();

			// process the header row as column names
			row = csv.GetLine();
			CSVFile.VerifyHeader(row, hdr);
			stats.IncrementParsedLines();

			while ((row = csv.GetLine()) != null) {
				row = CSVFile.NormalizeRow(row, hdr.Length);
				string val;
				var dnpClass = new DNPClass();

				val = row[(int)HdrIndex.Name].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
				}
				dnpClass.Name = val;

				val = row[(int)HdrIndex.Description].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
				}
				dnpClass.Description = val;

				val = row[(int)HdrIndex.FirmwareValue].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.FirmwareValue, filename, stats.CurrentLine);
				}
				// Stored as the trimmed text; it is not parsed as a number here.
				dnpClass.FirmwareValue = val;

				// Added only after all three fields pass, so a failing row adds nothing.
				Product.DNPClasses.Add(dnpClass);

				stats.IncrementParsedLines();
			}
			return stats.CurrentLine - 2;   //We subtract 2 because of the header line and the extra one at the end.
		}

		/// <summary>
		/// Always throws, giving the location as file:line.
		/// </summary>
		void ThrowFieldEmptyError(HdrIndex indx, string file, int line) {
			throw new CSVParsingFieldEmptyException(DataSourceName,
													indx.ToString(),
													string.Format("{0}:{1}",
														file, line)
												   );
		}
	}
} // namespace Basler.AppColdFireGenI
