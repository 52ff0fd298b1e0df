/*
 * Reads a CSV of list mapping definitions and appends one ListMapping per row to
 * Product.ListMappings. Each row needs a Name and a Description. This file supplies no components;
 * ListMappingComponentParser and ElementAttributeParser later find these mappings by Name. A cell
 * that is empty after trimming throws through ThrowFieldEmptyError, with no file or line.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class ListMappingParser : IDataSourceParser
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
                return "ListMapping";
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

                // Created for each row and added only once both fields pass, so a failing row
                // leaves earlier mappings in place.
                ListMapping list = new ListMapping();

                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }
                list.Name = s;

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }
                list.Description = s;

                Product.ListMappings.Add(list);

                stats.IncrementParsedLines();
            }

            // Derived from the stats count, which the header and each added mapping advanced once.
            return stats.CurrentLine - 2;
        }

        #endregion

        /// <summary>
        /// Always throws, reporting only the source name and the column name.
        /// </summary>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }       
    }
}
