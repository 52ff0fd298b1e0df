/*
 * Reads a CSV of DNP analog input categories, a verified header followed by Name and Description
 * rows, and gives each model of the product its own category object per row. All copies made from
 * one row share the same Order, which is the row's position. Product must be set before
 * ParseCSVFile is called. This parser must run before DNPAnalogInputMappingParser, which looks
 * these categories up by name in each model.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPAnalogInputCategoryParser : IDataSourceParser {
		enum HdrIndex {Name, Description}
		static string[] hdr = {"Name", "Description"};
		IProduct product;

		public string DataSourceName {get{return "DNPAnalogInputCategories";}}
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

			// Zero-based row position: the first data row gets Order 0 and the third gets Order 2.
			int order = 0;

			while ((row = csv.GetLine()) != null) {
				row = CSVFile.NormalizeRow(row, hdr.Length);
				string val;

				val = row[(int)HdrIndex.Name].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
				}
				string name = val;

				val = row[(int)HdrIndex.Description].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
				}
				string description = val;

				foreach(Model model in Product.Models){

					// A new object is made for each model, so no two models share a category
					// instance, and each copy links back to its own model.
					var category = new DNPAnalogInputCategory() {
							Name = name,
							Description = description,
							Order = order
					};

					model.DNPEnviron.AnalogInputCategories.Add(category);
					category.Model = model;

				}
				order += 1;

				stats.IncrementParsedLines();
			}
			return stats.CurrentLine - 2;   //We subtract 2 because of the header line and the extra one at the end.
		}

		/// <summary>
		/// Always throws, so an empty field ends the parse; the location is passed as file:line,
		/// for example cats.csv:5.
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
