/*
 * Reads a unit CSV stream into Product.Units. After the header check, each row becomes a Unit, and
 * the count of data rows is returned. Base units and conversions are looked up by name in Product,
 * so conversions must be loaded beforehand and a base unit must already be in Product.Units, for
 * example from an earlier row. Product must be set first.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI
{
	public class UnitsParser : IDataSourceParser
	{
		#region variables
		//----------
		//variables
		//----------
		private IProduct product;

		private static string[] hdr = 
			{ "Name","Description","Abbreviation", "Unit Base", "Conversion"};

		private enum HdrIndex 
		{ 
			Name,
			Description,
			Abbreviation,
			UnitBase,
			Conversion
		};
		#endregion

		#region properties
		//-------------
		//properties
		//-------------
		public string DataSourceName
		{
			get { return "Unit"; }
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
			stats.IncrementParsedLines();
			CSVFile.VerifyHeader (fields, UnitsParser.hdr);

			while((fields = f.GetLine()) != null)
			{
				fields = CSVFile.NormalizeRow (fields, UnitsParser.hdr.Length);
				string val;
				Unit u = new Unit ();

				val = fields[(int)HdrIndex.Name].Trim();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Name);
				}
				u.Name = val;

				val = fields[(int)HdrIndex.Description].Trim ();
				if(val == String.Empty)
				{
					ThrowFieldEmptyError(HdrIndex.Description);
				}
				u.Description = val;

				val = fields[(int)HdrIndex.Abbreviation].Trim ();

				// Abbreviation is stored even when it is empty.
				u.Abbreviation = val;

				val = fields[(int)HdrIndex.UnitBase].Trim ();
				if(val != String.Empty)
				{
					Unit bu = this.Product.Units[val];
					// ThrowInvalidFieldError always throws, so a missing base unit never reaches
					// BaseUnit.
					if(bu == null)
					{
						// The message reads Invalid Field - Unit:UnitBase => 'X unit not found.'
						// for a base unit named X.
						ThrowInvalidFieldError(HdrIndex.UnitBase, String.Format("{0} unit not found.",val));
					}
					u.BaseUnit = bu;
				}

				val = fields[(int)HdrIndex.Conversion].Trim ();
				if(val != String.Empty)
				{
					ConversionFactor cf = this.Product.Conversions[val];
					if(cf == null)
					{
						ThrowInvalidFieldError(HdrIndex.Conversion, String.Format("{0} conversion not found.",val));
					}
					u.Conversion = cf;
				}

				// The unit is added only after its lookups, so later rows can use it as their
				// base.
				this.Product.Units.Add (u);
				stats.IncrementParsedLines ();
			}
			// A header plus N rows gives N.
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
