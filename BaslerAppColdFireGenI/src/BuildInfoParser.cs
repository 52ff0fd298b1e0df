/*
 * Reads a build-information CSV and copies its four required columns onto
 * Product.BuildInformation. ParseCSVFile passes the first line and hdr to CSVFile.VerifyHeader. It
 * then normalizes each later row to hdr.Length cells, trims each cell, and either stores the cell
 * or throws through ThrowFieldEmptyError. The parser keeps no data of its own. Every row writes to
 * the same BuildInformation object, so when the file has several rows the last complete one wins.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class BuildInfoParser : IDataSourceParser
    {
        /// <summary>
        /// Column positions: each value is the index of the matching title in hdr, and its name
        /// (for example FirmwarePartNumber) is what error messages report.
        /// </summary>
        private enum HdrIndex
        {
            ApplicationName  =  0,
            Version  =  1,
            BuildDate  =  2,
            FirmwarePartNumber  =  3
        };

        static private string[] hdr = {
                                      "Application Name",
                                      "Version",
                                      "Build Date",
                                      "Firmware Part Number"
                                      };

        #region IDataSourceParser Members
        
        public string DataSourceName
        {
            get
            {
                return "BuildInfo";
            }
        }

        private IProduct product;
        /// <summary>
        /// Must be set before ParseCSVFile, because every parsed value is written through it.
        /// </summary>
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
            // The header advances stats once, just as each stored row does.
            stats.IncrementParsedLines();
            while((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // Trim runs before the empty check, so a cell holding only spaces counts as empty.
                string s = row[(int)HdrIndex.ApplicationName].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.ApplicationName, filename, stats.CurrentLine);
                }
                // Each field is written as soon as it is validated, so an empty later field throws
                // after the earlier fields of that row have already replaced the previous values.
                Product.BuildInformation.ProductName = s;

                s = row[(int)HdrIndex.Version].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Version, filename, stats.CurrentLine);
                }
                Product.BuildInformation.Version = s;

                s = row[(int)HdrIndex.BuildDate].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.BuildDate, filename, stats.CurrentLine);
                }
                Product.BuildInformation.BuildDate = s;

                s = row[(int)HdrIndex.FirmwarePartNumber].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.FirmwarePartNumber, filename, stats.CurrentLine);
                }
                Product.BuildInformation.FirmwarePartNumber = s;

                stats.IncrementParsedLines();
            }

            // Derived from CSVStatistics.CurrentLine, which this method advanced once for the
            // header and once per stored row.
            return stats.CurrentLine - 2;
        }

        #endregion

        /// <summary>
        /// Always throws, so nothing after a failed check runs; the location is formatted as
        /// file:line, e.g. build.csv:3.
        /// </summary>
        private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}",file, line) );
        }
    }
}
