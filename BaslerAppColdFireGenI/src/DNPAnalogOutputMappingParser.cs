using System;
using System.IO;

namespace Basler.AppColdFireGenI {
	//====================================================================
	// This is the format of the export column in the "050 - DNP
	// Points.xls" maintained by Engineering
	//   Category Key      Key Type     Notes
	//
	//   AORead   10000  RunningTime      
	//   AORead   10002  ActualVoltage    Writable Attribute
	//        etc...
	//
	//--------
	public class DNPAnalogOutputMappingParser : IDataSourceParser {
		/// <summary>
		/// Notes is only there to match the header; its contents are ignored.
		/// </summary>
		enum HdrIndex {Category, Key, KeyType, Notes}
		static string[] hdr = {"Category", "Key", "Key Type", "Notes"};
		IProduct product;

		public string DataSourceName {get{return "DNPAnalogOutputs";}}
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

				val = row[(int)HdrIndex.Key].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.Key, filename, stats.CurrentLine);
				}
				// Keys are integers; a non-numeric key throws FormatException rather than a CSV
				// parsing exception.
				Element el = Product.Elements[int.Parse(val)];
				if(el == null) {
					ThrowInvalidFieldError(HdrIndex.Key,
						string.Format("Invalid key '{0}'", val));
				}

				val = row[(int)HdrIndex.KeyType].Trim();
				if (val == string.Empty) {
					ThrowFieldEmptyError(HdrIndex.KeyType, filename, stats.CurrentLine);
				}
				// Key types must be parsed before this table.
				DNPKeyType kt = Product.DNPKeyTypes[val];
				if(kt == null){
					ThrowInvalidFieldError(HdrIndex.KeyType,
						string.Format("Invalid key type '{0}'", val));
				}

				// The element's models decide which model categories receive a mapping.
				foreach(Model model in el.Models) {
					var mapping = new DNPAnalogOutputPoint() {
						Element = el,
						KeyType = kt
					};

					// Each of the element's models must contain the named category.
					DNPAnalogOutputCategory category = model.DNPEnviron.AnalogOutputCategories[catStr];
					if (category == null) {
						ThrowInvalidFieldError(HdrIndex.Category,
							string.Format("Illegal DNP Analog Output Category '{0}'", catStr));
					}

					mapping.DNPCategory = category;

					//Set the point number
					mapping.PointNumber = category.Points.Count;


					//Add it to the category
					category.Points.Add(mapping);
				}
				stats.IncrementParsedLines();
			}

			//Go through each category now that they have all been filled in
			//For each model:
			foreach (Model curModel in Product.Models) {
				int curNum = 0;
				// Point numbers run on through the categories in list order, so reordering
				// categories changes every later number.
				foreach (DNPAnalogOutputCategory cat in curModel.DNPEnviron.AnalogOutputCategories) {
					curNum = cat.ReorderPoints(curNum);
				}
			}

			return stats.CurrentLine - 2;		//We subtract 2 because of the header line and the extra one at the end.
		}

		void ThrowFieldEmptyError(HdrIndex indx, string file, int line) {
			throw new CSVParsingFieldEmptyException(DataSourceName,
													indx.ToString(),
													string.Format("{0}:{1}",
														file, line)
												   );
		}

		void ThrowInvalidFieldError(HdrIndex indx, string val) {
			throw new CSVParsingInvalidFieldException(DataSourceName,
													  indx.ToString(),
													  val);
		}
	}
} // namespace Basler.AppColdFireGenI
