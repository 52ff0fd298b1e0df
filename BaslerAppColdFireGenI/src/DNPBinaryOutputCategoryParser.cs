/*
 * Parses the DNP binary output category CSV. After checking the header, each row must have a
 * non-empty name and description. Every row creates a separate category object in every model,
 * tagged with the row's position. The binary output mapping parser later looks these categories up
 * by name inside each model, so this file has to be parsed first, after the models exist.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI
{
	public class DNPBinaryOutputCategoryParser : IDataSourceParser
	{
		private IProduct product;
		private static string[] hdr = { "Name", "Description" };

		private enum HdrIndex
		{
			Name = 0,
			Description
		}

		public string DataSourceName
		{
			get
			{
				return "DNPBinaryOutputCategories";
			}
		}

		public IProduct Product
		{
			get
			{
				return product;
			}
			set
			{
				product = value;
			}
		}

		public int ParseCSVFile(Stream strm, string filename)
		{
			string[] row;
			CSVFile csvInput = new CSVFile(strm);
			CSVStatistics stats = new CSVStatistics();

			// Verify the header
			row = csvInput.GetLine();
			CSVFile.VerifyHeader(row, hdr);
			stats.IncrementParsedLines();

			// Update each model
			int order = 0;
			while( (row=csvInput.GetLine()) != null)
			{
				// Pads or trims the row to the header width, so both indexes below are valid even
				// on short rows.
				row = CSVFile.NormalizeRow(row, hdr.Length);

				string val = row[ (int)HdrIndex.Name ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.Name, filename, stats.CurrentLine );
				string name = val;
				
				val = row[ (int)HdrIndex.Description ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.Description, filename, stats.CurrentLine );
				string desc = val;

				// A separate object is built per model, so later changes to one model's category,
				// such as its points, do not reach the others.
				foreach(Model mod in Product.Models)
				{
					DNPBinaryOutputCategory cat = new DNPBinaryOutputCategory();
					cat.Name = name;
					cat.Description = desc;
					cat.Order = order;

					mod.DNPEnviron.BinaryOutputCategories.Add(cat);
					cat.Model = mod;
				}
				order++;
				stats.IncrementParsedLines();
			}
			return stats.CurrentLine - 2;
		}

		private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
		{
			throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}", file, line));
		}
	}
}
