/*
 * Reads a data-type CSV stream into Product.DataTypes. The header is checked against hdr, each row
 * becomes a DataType, and the count of data rows is returned. Product must be set first.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI
{
	public class TypesParser : IDataSourceParser
	{	
		#region variables
		//----------
		//variables
		//----------
		private IProduct product;

		/// <summary>
		/// Column order must match HdrIndex.
		/// </summary>
		private static string[] hdr = 
			{ "Name","Description","Firmware Type", "Size"};

		private enum HdrIndex 
		{ 
			Name,
			Description,
			FirmwareType,
			Size
		};
		#endregion

		#region properties
		//-------------
		//properties
		//-------------
		public string DataSourceName
		{
			get { return "Type"; }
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
			CSVFile.VerifyHeader (fields, TypesParser.hdr);
			// Incrementing after VerifyHeader, unlike the other parsers, does not change the
			// count, since a failed check throws anyway.
			stats.IncrementParsedLines ();

			while((fields = f.GetLine()) != null)
			{
				fields = CSVFile.NormalizeRow (fields, TypesParser.hdr.Length);
				string val;
				DataType dt = new DataType ();
				
				val = fields[(int)HdrIndex.Name].Trim();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Name);
				}
				dt.Name = val;

				val = fields[(int)HdrIndex.Description].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Description);
				}
				dt.Description = val;

				// FirmwareType and Size are optional; empty values leave their defaults.
				val = fields[(int)HdrIndex.FirmwareType].Trim ();
				if(val != String.Empty)
				{
					dt.FirmwareType = val;
				}

				val = fields[(int)HdrIndex.Size].Trim();
				if(val != String.Empty)
				{
					int size;
					// A non-numeric Size throws FormatException, and a value outside the Int32
					// range throws OverflowException, rather than a CSV exception.
					size = Int32.Parse(val);
					dt.Size = size;
				}

				this.Product.DataTypes.Add (dt);
				stats.IncrementParsedLines ();
			}
			// A header plus N rows leaves CurrentLine at N + 2, so this returns N.
			return stats.CurrentLine-2;
		}

		void ThrowFieldEmptyError(HdrIndex indx)
		{
			throw(new CSVParsingFieldEmptyException(this.DataSourceName, indx.ToString()));
		}
	}
}
