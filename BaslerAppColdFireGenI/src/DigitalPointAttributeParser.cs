/*
 * Reads a CSV of digital point attributes and appends one DigitalPointAttribute per row to
 * Product.DigitalPointAttributes. Each row needs a Name and a Description. ParseCSVFile checks the
 * header against hdr, normalizes each row to two cells, and rejects any cell that is empty after
 * trimming through ThrowFieldEmptyError. DigitalPointParser resolves its Attributes column by name
 * against this collection, so a name there only resolves once this file has been parsed into the
 * same Product.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class DigitalPointAttributeParser : IDataSourceParser
    {
        private enum HdrIndex
        {
            Name  =  0,
            Description   =  1
        };

        static private string[] hdr = {
                                      "Name",
                                      "Description",
                                      };

        #region IDataSourceParser Members

        public string DataSourceName
        {
            get
            {
                return "DigitalPointAttribute";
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
                // A new object is made for each row, and it reaches the product only after both
                // fields pass, so a rejected row adds nothing.
                DigitalPointAttribute attrib = new DigitalPointAttribute();

                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
                }
                attrib.Name = s;

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
                }
                attrib.Description = s;

                // Rows appended before a failing row remain in the collection, because the
                // exception does not undo them.
                Product.DigitalPointAttributes.Add(attrib);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        #endregion

        /// <summary>
        /// Never returns; the exception carries the source name, the HdrIndex name and file:line.
        /// </summary>
        private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}",file, line) );
        }
    }
}
