/*
 * Reads a CSV of digital point categories and appends one DigitalPointCategory per row to
 * Product.DigitalPointCategories. Each row needs a non-empty Name, Description and Abbreviation
 * after trimming. An empty cell stops the whole parse with a CSVParsingFieldEmptyException that
 * names the column and gives file:line. DigitalPointParser looks categories up by Name in this
 * collection and adds points to each category's Points, so the names it uses must already be here
 * when that file is parsed.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class DigitalPointCategoryParser : IDataSourceParser
    {
        /// <summary>
        /// Indexes into a normalized row; the order must match hdr exactly, because the header
        /// check and the cell lookups both rely on it.
        /// </summary>
        private enum HdrIndex
        {
            Name  =  0,
            Description   =  1,
            Abbreviation   =  2
        };

        static private string[] hdr = {
                                      "Name",
                                      "Description",
                                      "Abbreviation",
                                      };

        #region IDataSourceParser Members

        public string DataSourceName
        {
            get
            {
                return "DigitalPointCategory";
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
                DigitalPointCategory cat = new DigitalPointCategory();

                // Trimmed before checking, so a whitespace-only cell is treated as empty.
                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
                }
                cat.Name = s;

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
                }
                cat.Description = s;

                s = row[(int)HdrIndex.Abbreviation].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Abbreviation, filename, stats.CurrentLine);
                }
                cat.Abbreviation = s;

                // Added only after all three fields pass, so rows before a failing one stay in the
                // collection.
                Product.DigitalPointCategories.Add(cat);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        #endregion

        /// <summary>
        /// Always throws; the location text has the form file:line.
        /// </summary>
        private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}",file, line) );
        }       
    }
}
