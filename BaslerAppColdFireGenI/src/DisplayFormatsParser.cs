/*
 * Reads a display-format CSV stream into Product.DisplayFormats. The header is checked against
 * hdr, then each row becomes one DisplayFormat, and the count of data rows is returned. Product
 * must be set before ParseCSVFile is called.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI
{
	public class DisplayFormatsParser : IDataSourceParser
	{	
		#region variables
		//----------
		//variables
		//----------
		private IProduct product;

		/// <summary>
		/// Column order here must match HdrIndex, which is used to index each row.
		/// </summary>
		private static string[] hdr = 
			{ "Name","Description","Platform Encoding"};

		private enum HdrIndex 
		{ 
			Name,
			Description,
			PlatformEncoding
		};
		#endregion

		#region properties
		//-------------
		//properties
		//-------------
		public string DataSourceName
		{
			get { return "DisplayFormat"; }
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
			CSVStatistics stats = new CSVStatistics();

			fields = f.GetLine();  //header line
			stats.IncrementParsedLines ();
			CSVFile.VerifyHeader (fields, DisplayFormatsParser.hdr);

			while((fields = f.GetLine()) != null)
			{				
				// Padding lets rows with missing trailing columns still be indexed; a missing
				// PlatformEncoding reads as empty.
				fields = CSVFile.NormalizeRow (fields, DisplayFormatsParser.hdr.Length);
				string val;
				DisplayFormat df = new DisplayFormat ();

				val = fields[(int)HdrIndex.Name].Trim();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Name);
				}
				df.Name = val;

				val = fields[(int)HdrIndex.Description].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Description);
				}
				df.Description = val;

				val = fields[(int)HdrIndex.PlatformEncoding].Trim ();
				// PlatformEncoding is optional; an empty value leaves the property at its default.
				if(val != String.Empty)
				{
					df.PlatformEncoding = val;
				}

				this.Product.DisplayFormats.Add (df);
				stats.IncrementParsedLines ();
			}

			// Lines start at 1 and the header adds one, so a header plus three rows gives 5 - 2 =
			// 3.
			return stats.CurrentLine-2;
		}

		void ThrowFieldEmptyError(HdrIndex indx)
		{
			throw(new CSVParsingFieldEmptyException(this.DataSourceName, indx.ToString ()));
		}
	}
}
