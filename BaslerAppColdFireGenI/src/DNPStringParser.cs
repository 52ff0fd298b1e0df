/*
 * Parses the DNP string point CSV. Each row gives an integer element key that must name an
 * existing element whose data type is the product's "String" type. The Notes column is read into
 * the row but never used. Every accepted row adds one string point to every product model,
 * numbered by that model's string point count before the add.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI
{
	public class DNPStringParser : IDataSourceParser
	{
		private IProduct product;
		private static string[] hdr = { "Key", "Notes" };

		private enum HdrIndex
		{
			Key = 0,
			Notes
		}

		public string DataSourceName
		{
			get
			{
				return "DNPStrings";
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
			// Resolved once before the loop; the check below compares by reference against this
			// instance.
			DataType stringtype = Product.DataTypes["String"];

			// Verify the header
			row = csvInput.GetLine();
			CSVFile.VerifyHeader(row, hdr);
			stats.IncrementParsedLines();

			// Verify each entry, and then store our information
			while( (row=csvInput.GetLine()) != null)
			{
				row = CSVFile.NormalizeRow(row, hdr.Length);

				// Get the key
				string val = row[ (int)HdrIndex.Key ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.Key, filename, stats.CurrentLine );
				// int.Parse throws FormatException on a non-numeric key before the null check is
				// reached.
				Element el = Product.Elements[ int.Parse(val) ];
				if( el == null )
					ThrowInvalidFieldError( HdrIndex.Key, string.Format("Illegal Key '{0}'", val));
				if( el.DataType != stringtype )
					ThrowInvalidFieldError( HdrIndex.Key, string.Format("Illegal element ({0}) is not of type string.", val));

				// Create and add the points
				foreach(Model mod in Product.Models)
				{
					DNPStringPoint sp = new DNPStringPoint();
					sp.Element			= el;
					// With rows in file order, the third accepted row gets point number 2 in each
					// model, provided nothing else added string points first.
					sp.PointNumber		= mod.DNPEnviron.StringPoints.Count;

					mod.DNPEnviron.StringPoints.Add(sp);
				}
				stats.IncrementParsedLines();
			}
			return stats.CurrentLine - 2;
		}

		private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
		{
			throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}", file, line));
		}

		private void ThrowInvalidFieldError(HdrIndex indx, string val)
		{
			throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), val);
		}
	}
}
