/*
 * Reads DNP binary input rows (Category, Class, Binary Point Name) and adds a point for each row
 * to the named category of every model that the digital point lists. The parser needs
 * Product.DNPClasses, Product.DigitalPoints and each model's BinInputCategories to be filled
 * first, the last by DNPBinaryInputCategoryParser. Points are numbered per category as rows
 * arrive. Once all rows are read, numbering is passed across each model's categories.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPBinaryInputMappingParser : IDataSourceParser {
		static string[] hdr = {"Category", "Class", "Binary Point Name"};
		enum HdrIndex {Category, Class, BinaryPointName}
		IProduct product;

		public string DataSourceName {get{return "DNPBinaryInputs";}}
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

				val = row[(int)HdrIndex.Category].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Category, filename, stats.CurrentLine);
				}
				string catStr = val;

				val = row[(int)HdrIndex.Class].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Class, filename, stats.CurrentLine);
				}
				
				// Class names must match a Name from DNPClassParser; an unknown name reaches the
				// throw below.
				DNPClass cl = Product.DNPClasses[val];
				if (cl == null) {
					ThrowInvalidFieldError(DNPBinaryInputMappingParser.HdrIndex.Class,
						string.Format("Illegal DNP Class '{0}'", val));
				}

				// This column has no empty check; the lookup below is its only validation.
				val = row[(int)HdrIndex.BinaryPointName].Trim();
				DigitalPoint point = Product.DigitalPoints[val];
				if(point == null){
					ThrowInvalidFieldError(HdrIndex.BinaryPointName, string.Format("Illegal Digital Point '{0}'", val));
				}

				
				// Iterates the digital point's own models, so models without this point get no
				// mapping.
				foreach(Model model in point.Models){

					var mapping = new DNPBinaryInputPoint() {
						Class = cl,
						BinaryPoint = point
					};
						
					// Resolved per model, so a missing category in a later model throws after
					// earlier models already gained the point.
					DNPBinaryInputCategory category = model.DNPEnviron.BinInputCategories[catStr];
					if (category == null) {
						ThrowInvalidFieldError(DNPBinaryInputMappingParser.HdrIndex.Category,
							string.Format("Illegal DNP Binary Input Category '{0}'", catStr));
					}
					mapping.DNPCategory = category;

					//Set the point number
					mapping.PointNumber = category.Points.Count;

					// PointNumber was taken from Count before this Add, so the points in a
					// category are numbered 0, 1, 2 in row order.
					category.Points.Add(mapping);
				}


				stats.IncrementParsedLines();
			}

			//Go through each category now that they have all been filled in
			//For each model:
			foreach(Model curModel in Product.Models){
				// Restarts at 0 per model; the value returned by each category's ReorderPoints
				// seeds the next category.
				int curNum = 0;
				foreach(DNPBinaryInputCategory cat in curModel.DNPEnviron.BinInputCategories){
					curNum = cat.ReorderPoints(curNum);
				}
			}

			return stats.CurrentLine - 2;		//We subtract 2 because of the header line and the extra one at the end.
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
		/// Always throws; the message names the bad value but no line.
		/// </summary>
		void ThrowInvalidFieldError(HdrIndex indx, string val) {
			throw new CSVParsingInvalidFieldException(DataSourceName,
													  indx.ToString(),
													  val);
		}
	}
} // namespace Basler.AppColdFireGenI
