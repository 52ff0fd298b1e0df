/*
 * Reads a CSV of product models and appends one Model per row to Product.Models. Name, Description
 * and Identifier are required, and Identifier is parsed as an int. DigitalPointParser resolves its
 * Model Membership names against this collection, and its All value attaches the whole collection,
 * so points only resolve models that were parsed before them.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class ModelParser : IDataSourceParser
    {
        private enum HdrIndex
        {
            Name  =  0,
            Description  =  1,
            Identifier  =  2
        };

        static private string[] hdr = {
                                      "Name",
                                      "Description",
                                      "Identifier"
                                      };

        #region IDataSourceParser Members

        public string DataSourceName
        {
            get
            {
                return "Model";
            }
        }

        private IProduct product;
        public IProduct Product
        {
            get { return product; }
            set { product = value; }
        }

        public int ParseCSVFile(Stream strm, string filename)
        {
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();
            string[] row;

            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);
            stats.IncrementParsedLines();
            while((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                string s;

                Model mod = new Model();

                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    // The line reported is the stats count at the time of the failure.
                    ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
                }
                mod.Name = s;               

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
                }
                mod.Description = s;      
         
                s = row[(int)HdrIndex.Identifier].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Identifier, filename, stats.CurrentLine);
                }
                // int.Parse accepts signed decimal text. A non-numeric or out-of-range identifier
                // throws a FormatException or OverflowException, not a CSV parsing exception, and
                // gives no file or line.
                mod.Identifier = int.Parse(s);      

                // Added only after all three fields pass; models from earlier rows stay if a later
                // row throws.
                Product.Models.Add(mod);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }
	
        #endregion

		/// <summary>
		/// Always throws; the location text has the form file:line, e.g. models.csv:4.
		/// </summary>
		private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
		{
		    throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}",file, line) );
		}
    }
}
