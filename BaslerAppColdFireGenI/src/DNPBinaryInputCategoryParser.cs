/*
 * Reads a CSV of DNP binary input categories, with Name and Description columns, and adds one
 * category object per row to each model of the product. All copies from a row carry that row's
 * zero-based position as Order. Product must be set first. DNPBinaryInputMappingParser looks these
 * categories up by name in each model, so this parser must run before it.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPBinaryInputCategoryParser : IDataSourceParser {
		enum HdrIndex {Name, Description}
		static string[] hdr = {"Name", "Description"};
		IProduct product;

		public string DataSourceName {get{return "DNPBinaryInputCategories";}}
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

			// Zero-based row index: the first row gets Order 0 and the second gets 1.
			int order = 0;

			while ((row = csv.GetLine()) != null) {
				row = CSVFile.NormalizeRow(row, hdr.Length);
				string val;

				val = row[(int)HdrIndex.Name].Trim();
				if (val == string.Empty)
					ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
				string name = val;

				val = row[(int)HdrIndex.Description].Trim();
				if (val == string.Empty)
					ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
				string description = val;


				foreach(Model model in Product.Models){

					// Each model gets its own instance, linked back to that model after it is
					// added.
					var category = new DNPBinaryInputCategory() {
						Name = name,
						Description = description,
						Order = order
					};

					model.DNPEnviron.BinInputCategories.Add(category);
					category.Model = model;
				}
				order += 1;

				stats.IncrementParsedLines();
			}

			return stats.CurrentLine - 2;		//We subtract 2 because of the header line and the extra one at the end.
		}

		/// <summary>
		/// Always throws, so an empty field aborts the file with its file:line location.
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
