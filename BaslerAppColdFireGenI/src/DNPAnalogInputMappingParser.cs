/*
 * Reads DNP analog input point rows and adds one point for each row to the named category of every
 * model that the keyed element lists. Each row is resolved against collections that other parsers
 * fill: Product.Elements, Product.DNPAnalogReadGroups from DNPAnalogReadFunctionParser,
 * Product.DNPClasses from DNPClassParser, and each model's AnalogInputCategories from
 * DNPAnalogInputCategoryParser. Those parsers must therefore run first. Point numbers are first
 * given out per category as rows arrive, and then passed across each model's categories once all
 * rows are in.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	public class DNPAnalogInputMappingParser : IDataSourceParser {
		static string[] hdr = { "Category", "Key", "Read Function Group", "Class", "Notes" };
		enum HdrIndex { Category, Key, ReadFunctionGroup, Class, Notes }
		IProduct product;

		public string DataSourceName { get { return "DNPAnalogInputs"; } }
		public IProduct Product {
			get { return product; }
			set { product = value; }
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

				val = row[(int)HdrIndex.Key].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Key, filename, stats.CurrentLine);
				}
				// The key must be an integer. Otherwise int.Parse throws FormatException or
				// OverflowException before the null check can report an unknown key.
				Element el = Product.Elements[int.Parse(val)];
				if(el == null) {
					ThrowInvalidFieldError(HdrIndex.Key,
						string.Format("Invalid key '{0}'", val));
				}

				val = row[(int)HdrIndex.ReadFunctionGroup].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.ReadFunctionGroup, filename, stats.CurrentLine);
				}
				// Looked up by the trimmed name, which matches the Group column of the read
				// function file.
				DNPAnalogReadGroup group = Product.DNPAnalogReadGroups[val];
				if (group == null ){
					ThrowInvalidFieldError(HdrIndex.ReadFunctionGroup,
						string.Format("Invalid read function group '{0}'", val));
				}

				val = row[(int)HdrIndex.Class].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Class, filename, stats.CurrentLine);
				}
				DNPClass cl = Product.DNPClasses[val];
				if (cl == null) {
					ThrowInvalidFieldError(HdrIndex.Class,
						string.Format("Illegal DNP Class '{0}'", val));
				}

				// Only the models listed on the element receive a point, not every model of the
				// product.
				foreach(Model model in el.Models) {
					var mapping = new DNPAnalogInputPoint() {
						Class = cl,
						Element = el
					};

					// Checked once per model, so a category missing from a later model throws
					// after points were already added to earlier models.
					DNPAnalogInputCategory category = model.DNPEnviron.AnalogInputCategories[catStr];
					if (category == null) {
						ThrowInvalidFieldError(HdrIndex.Category,
							string.Format("Illegal DNP Analog Input Category '{0}'", catStr));
					}
					// Picks the group's read function for the element's data type. A group built
					// from Types "A:B" serves only elements of type A or B and throws for any
					// other type.
					mapping.ReadFunc = group.ReadFuncs[el.DataType];
					if(mapping.ReadFunc == null){
						ThrowInvalidFieldError(HdrIndex.ReadFunctionGroup,
							string.Format("Read function group '{0}' does not handle '{1}' type.", group.Name, el.DataType.Name));
					}

					mapping.DNPCategory = category;
					// Count is read before the Add, so the first point in a category gets 0 and
					// the second gets 1.
					mapping.PointNumber = category.Points.Count;

					//Add the mapping to the current
					category.Points.Add(mapping);
				}
				stats.IncrementParsedLines();
			}

			//Go through each category now that they have all been filled in
			//For each model:
			foreach (Model curModel in Product.Models) {
				// Numbering restarts at 0 for each model and runs across its categories in
				// collection order; each ReorderPoints call receives the number the previous call
				// returned.
				int curNum = 0;
				foreach (DNPAnalogInputCategory cat in curModel.DNPEnviron.AnalogInputCategories) {
					curNum = cat.ReorderPoints(curNum);
				}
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
		/// Always throws. Unlike the empty-field error, the message carries no file or line.
		/// </summary>
		void ThrowInvalidFieldError(HdrIndex indx, string val) {
			throw new CSVParsingInvalidFieldException(DataSourceName,
													  indx.ToString(),
													  val);
		}
	}
} // namespace Basler.AppColdFireGenI
