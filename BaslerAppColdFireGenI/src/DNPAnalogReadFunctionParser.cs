/*
 * Reads rows that pair a read group name with a colon-separated list of data type names. Each row
 * builds one DNPAnalogReadGroup holding a read function for each listed type. Types are resolved
 * through Product.DataTypes, which must already be filled. DNPAnalogInputMappingParser later looks
 * these groups up in Product.DNPAnalogReadGroups by name, and then by the element's data type.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPAnalogReadFunctionParser : IDataSourceParser {
		static string[] hdr = {"Group", "Types"};
		enum HdrIndex {Group, Types}
		IProduct product;

		public string DataSourceName {get{return "DNPAnalogReadFunctions";}}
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

				val = row[(int)HdrIndex.Group].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Group, filename, stats.CurrentLine);
				}
				var group = new DNPAnalogReadGroup();
				group.Name = val;

				val = row[(int)HdrIndex.Types].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Types, filename, stats.CurrentLine);
				}

				//Create a new read function for each of the "types"
				string[] readFuncs = val.Split(':');
				// Types "A:B" gives two functions in one group. Each piece is looked up exactly as
				// split, without trimming.
				foreach(string function in readFuncs) {
					var func = new DNPAnalogReadFunc();
					func.ReadGroup = group;
					func.Type = Product.DataTypes[function];
					if (func.Type == null) {
						ThrowInvalidFieldError(HdrIndex.Types,
							string.Format("Illegal type '{0}'", function));
					}
					// Added through the back-reference, so the function sits in the same group it
					// points to.
					func.ReadGroup.ReadFuncs.Add(func);
				}

				// The group is added only after every type in the row has resolved; a throw leaves
				// it out of the product.
				Product.DNPAnalogReadGroups.Add(group);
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

		/// <summary>
		/// Always throws; the message holds the offending type but no line.
		/// </summary>
		void ThrowInvalidFieldError(HdrIndex indx, string val) {
			throw new CSVParsingInvalidFieldException(DataSourceName,
													  indx.ToString(),
													  val);
		}
	}
} // namespace Basler.AppColdFireGenI
