/*
 * Reads list mapping components and appends each one to the Components of the ListMapping named in
 * its first column. That mapping must already be in Product.ListMappings, so the list mapping file
 * has to be parsed into the product first. ElementAttributeParser later checks its Default and
 * Disable values against these components. Every column is required, and Value must parse as an
 * int. Empty-field errors carry only the column name, while an unknown mapping name also reports
 * file:line.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class ListMappingComponentParser : IDataSourceParser
    {
        private enum HdrIndex
        {
            MappingName  =  0,
            Name  =  1,
            Value   =  2,
            Description   =  3
        };

        static private string[] hdr = {
                                      "Mapping Name",
                                      "Name",
                                      "Value",
                                      "Description",
                                      };

        #region IDataSourceParser Members

        public string DataSourceName
        {
            get
            {
                return "ListMappingComponent";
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
                ListMappingComponent comp = new ListMappingComponent();

                s = row[(int)HdrIndex.MappingName].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.MappingName);
                }
                // A null lookup result means no mapping with that name was defined; the error
                // includes the name that was searched for.
                ListMapping list = Product.ListMappings[s];
                if(list == null)
                {
                    ThrowInvalidFieldError(HdrIndex.MappingName, string.Format("Unable to locate List Mapping '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }
                comp.Name = s;

                s = row[(int)HdrIndex.Value].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Value);
                }
                // int.Parse accepts signed decimal text such as -1. Non-numeric text, or a value
                // beyond the Int32 range, throws a FormatException or OverflowException instead of
                // a CSV parsing exception, and gives no file or line.
                int value = int.Parse(s);;
                comp.Value = value;

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }
                comp.Description = s;

                // Added only after all four fields pass; components go into the mapping's own
                // list, not straight into the product.
                list.Components.Add(comp);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        #endregion

        private void ThrowInvalidFieldError(HdrIndex indx, string val, string filename, int line)
        {
            throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), string.Format("{0} - {1}:{2}",val, filename, line));
        }

        /// <summary>
        /// Throws without any file or line information.
        /// </summary>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }
}
