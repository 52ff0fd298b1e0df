/*
 * Reads a conversion-factor CSV from a stream into the product. The first line must match the six
 * header names, and every later line becomes one ConversionFactor appended to Product.Conversions.
 * Each field is trimmed and must be non-empty, Name and Description included; the four numeric
 * fields are parsed as floats, and both denominators must be non-zero. The first bad field throws
 * through the two Throw helpers and ends the parse, so rows before it stay added. Product must be
 * set before ParseCSVFile is called.
 */
using System;
using System.Globalization;
using System.IO;

namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Loads conversion factors; all four numerator and denominator columns are required, and each
	/// denominator must be non-zero.
	/// </summary>
	public class ConversionFactorParser : IDataSourceParser
	{
		#region variables
		//----------
		//variables
		//----------
		private IProduct product;

		private static string[] hdr = 
			{ "Name","Description","A Numerator", "A Denominator", 
				 "B Numerator", "B Denominator"};

		/// <summary>
		/// Member order must match hdr, because each member cast to int indexes the row's fields.
		/// The error helpers report the member name, such as A_Numerator, not the header text "A
		/// Numerator".
		/// </summary>
		private enum HdrIndex 
		{ 
			Name,
			Description,
			A_Numerator,
			A_Denominator,
			B_Numerator,
			B_Denominator
		};
		#endregion

		#region properties
		//-------------
		//properties
		//-------------
		public string DataSourceName
		{
			get { return "ConversionFactor"; }
		}
		public IProduct Product
		{
			set { product = value; }
			get { return product; }
		}
		#endregion

		//----------
		//functions
		//----------
		public int ParseCSVFile(Stream strm, string filename)
		{
			string [] fields;

			CSVFile f = new CSVFile(strm);
			CSVStatistics stats = new CSVStatistics ();

			fields = f.GetLine();  //header line
			stats.IncrementParsedLines ();
			CSVFile.VerifyHeader (fields, ConversionFactorParser.hdr);

			while((fields = f.GetLine()) != null)
			{
				fields = CSVFile.NormalizeRow (fields, ConversionFactorParser.hdr.Length);
				string val;
				float fval;
				ConversionFactor cf = new ConversionFactor ();

				val = fields[(int)HdrIndex.Name].Trim();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Name);
				}
				cf.Name = val;

				val = fields[(int)HdrIndex.Description].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Description);
				}
				cf.Description = val;

				val = fields[(int)HdrIndex.A_Numerator].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.A_Numerator);
				}
				// float.Parse uses the invariant culture, so the decimal separator does not depend
				// on the machine's locale.
				fval = float.Parse(val, CultureInfo.InvariantCulture);
				// A zero numerator is accepted, since only the denominators are checked. Text that
				// float.Parse cannot read throws a FormatException rather than one of the CSV
				// parsing exceptions.
				cf.A_Numerator = fval;

				val = fields[(int)HdrIndex.A_Denominator].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.A_Denominator);
				}
				fval = float.Parse(val, CultureInfo.InvariantCulture);
				// Rejects a zero denominator at load time, so later divisions by A_Denominator
				// never see 0. Negative values are accepted.
				if(fval == 0.0f)
				{
					ThrowInvalidFieldError(HdrIndex.A_Denominator , val);
				}
				cf.A_Denominator = fval;

				val = fields[(int)HdrIndex.B_Numerator].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.B_Numerator);
				}
				fval = float.Parse(val, CultureInfo.InvariantCulture);
				cf.B_Numerator = fval;

				val = fields[(int)HdrIndex.B_Denominator].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.B_Denominator);
				}
				fval = float.Parse(val, CultureInfo.InvariantCulture);
				if(fval == 0.0f)
				{
					ThrowInvalidFieldError(HdrIndex.B_Denominator, val);
				}
				cf.B_Denominator = fval;

				// Rows are committed one at a time, so an exception on a later row leaves the
				// earlier rows in Conversions. A Product that was never set throws here.
				this.Product.Conversions.Add (cf);
				stats.IncrementParsedLines ();
			}
			return stats.CurrentLine-2;
		}

		void ThrowInvalidFieldError(HdrIndex indx, string val)
		{
			throw(new CSVParsingInvalidFieldException(this.DataSourceName, indx.ToString(),val));
		}

		void ThrowFieldEmptyError(HdrIndex indx)
		{
			throw(new CSVParsingFieldEmptyException(this.DataSourceName, indx.ToString ()));
		}
	}
}
