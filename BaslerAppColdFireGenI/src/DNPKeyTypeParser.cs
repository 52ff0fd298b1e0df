/*
 * Reads a CSV of DNP key types, each with a Name and a Description, and adds one DNPKeyType per
 * row to the product's DNPKeyTypes. The analog output mapping parser resolves its Key Type column
 * against this collection.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPKeyTypeParser : IDataSourceParser {
		enum HdrIndex {Name, Description}
		static string[] hdr = {"Name", "Description"};
		IProduct product;

		public string DataSourceName {get{return "DNPKeyTypes";}}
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
				var keyType = new DNPKeyType();

				val = row[(int)HdrIndex.Name].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
				}
				keyType.Name = val;

				val = row[(int)HdrIndex.Description].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
				}
				keyType.Description = val;

				// Reached only when both fields are non-empty, because each empty check throws.
				product.DNPKeyTypes.Add(keyType);
				stats.IncrementParsedLines();
			}
			return stats.CurrentLine - 2;   //We subtract 2 because of the header line and the extra one at the end.
		}

		/// <summary>
		/// Always throws, so an empty field stops the file at that line.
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
