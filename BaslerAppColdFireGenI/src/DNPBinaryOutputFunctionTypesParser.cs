/*
 * Reads a CSV of binary output function types, each with a Name and a Description, and appends one
 * DNPBinaryOutputFunctionType per row to the product's DNPBinaryOutputFuncs. Both fields must be
 * non-empty after trimming. The product must be assigned before parsing.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPBinaryOutputFunctionTypesParser : IDataSourceParser {
		enum HdrIndex {Name, Description}
		static string[] hdr = {"Name", "Description"};
		IProduct product;

		public string DataSourceName {get{return "DNPBinaryOutputFuncTypes";}}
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
				// Created before validation, so a row that throws is simply dropped and never
				// added.
				var func = new DNPBinaryOutputFunctionType();
				row = CSVFile.NormalizeRow(row, hdr.Length);
				string val;

				val = row[(int)HdrIndex.Name].Trim();
				if(val == string.Empty){
					ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
				}
				func.Name = val;


				val = row[(int)HdrIndex.Description].Trim();
				if(val == string.Empty){
					ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
				}
				func.Description = val;


				// Uses the product field directly, which is the same object the Product property
				// returns.
				product.DNPBinaryOutputFuncs.Add(func);
				stats.IncrementParsedLines();
			}
			return stats.CurrentLine - 2;   //We subtract 2 because of the header line and the extra one at the end.
		}

		/// <summary>
		/// Always throws, so the first empty field ends the parse, reported as file:line.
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
