/*
 * Reads the digital point CSV and links each row into the product: the point is attached to its
 * Object, to its Category's Points, and to Product.DigitalPoints. Each row is resolved against
 * collections the product must already hold, namely Objects, Models, DigitalPointAttributes and
 * DigitalPointCategories. An unknown name throws a CSVParsingInvalidFieldException with file:line.
 * ParseCSVFile also assigns point numbers in file order, using the local bit counter and
 * lastboundary to jump to the next multiple of 32 whenever a new non-empty Boundary value appears.
 * Numbering restarts at 0 on every call.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class DigitalPointParser : IDataSourceParser
    {
        private enum HdrIndex
        {
            ObjectName  =  0,
            Name  =  1,
            Description  =  2,
            Type  =  3,
            FirmwareVariableName =  4,
            ModelMembership  =  5,
            Attributes  =  6,
            Boundary =  7,
            Category =  8
        };

        static private string[] hdr = {
                                      "Object Name",
                                      "Name",
                                      "Description",
                                      "Type",
                                      "Firmware Variable Name",
                                      "Model Membership",
                                      "Attributes",
                                      "Boundary",
                                      "Category"
                                      };

        #region IDataSourceParser Members

        public string DataSourceName
        {
            get
            {
                return "DigitalPoint";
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

            // bit is the next point number to hand out. lastboundary holds the most recent
            // non-empty Boundary seen and starts empty; aligning at bit 0 yields 0, so the first
            // boundary shifts nothing.
            int bit = 0;
            string lastboundary = string.Empty;

            while((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                string s;
                DigitalPoint pt = new DigitalPoint();
                
                s = row[(int)HdrIndex.ObjectName].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.ObjectName, filename, stats.CurrentLine);
                }
                // A null result from the Objects indexer is treated as an unknown object name.
                pt.Object = Product.Objects[s];
                if(pt.Object == null)
                {
                    ThrowInvalidFieldError(HdrIndex.ObjectName, string.Format("Invalid object '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
                }
                pt.Name = s;

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
                }
                pt.Description = s;

                s = row[(int)HdrIndex.Type].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Type, filename, stats.CurrentLine);
                }
                // Only the exact, case-sensitive strings Output and Input are accepted. The else
                // branch throws, so isout is only ever used as set by one of the first two
                // branches.
                bool isout = false;
                if(s == "Output")
                {
                    isout = true;
                }
                else if(s == "Input")
                {
                    isout = false;
                }
                else
                {
                    ThrowInvalidFieldError(HdrIndex.Type, string.Format("Illegal binary point type '{0}'", s), filename, stats.CurrentLine);
                }
                pt.IsOutput = isout;

                s = row[(int)HdrIndex.FirmwareVariableName].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.FirmwareVariableName, filename, stats.CurrentLine);
                }
                pt.FirmwareName = s;

                s = row[(int)HdrIndex.ModelMembership].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.ModelMembership, filename, stats.CurrentLine);
                }
                // The value All attaches the whole Models collection. Otherwise the cell is a
                // colon-separated list such as A:B, and each part is looked up as written, without
                // trimming, so A: B looks up " B".
                if(s == "All")
                {
                    pt.Models.Add(Product.Models);
                }
                else
                {
                    string[] models = s.Split(':');
                    foreach(string mod in models)
                    {
                        Model m = Product.Models[mod];
                        if(m == null)
                        {
                            ThrowInvalidFieldError(HdrIndex.ModelMembership, string.Format("Illegal Model '{0}'", mod), filename, stats.CurrentLine);
                        }
                        pt.Models.Add(m);
                    }
                }

                // Optional: an empty cell leaves pt.Attributes untouched, while each
                // colon-separated name must match an attribute already in
                // Product.DigitalPointAttributes.
                s = row[(int)HdrIndex.Attributes].Trim();
                if(s != string.Empty)
                {
                    string[] attribs = s.Split(':');
                    foreach(string attrib in attribs)
                    {
                        DigitalPointAttribute a = Product.DigitalPointAttributes[attrib];
                        if(a == null)
                        {
                            ThrowInvalidFieldError(HdrIndex.Attributes, string.Format("Illegal binary point attribute '{0}'", attrib), filename, stats.CurrentLine);
                        }
                        pt.Attributes.Add(a);
                    }
                }

                // Stored as trimmed text and may be empty.
                pt.Boundary = row[(int)HdrIndex.Boundary].Trim();
                if(lastboundary != pt.Boundary && pt.Boundary != string.Empty)
                {
                    // Rounds bit up to the next multiple of 32 with integer division: bit 5 gives
                    // 32*(36/32)=32, bit 32 stays 32, and bit 0 stays 0. Alignment happens only
                    // when the boundary text changes to a new non-empty value. An empty cell, or a
                    // repeat of the last value, keeps numbering consecutively.
                    bit = 32 * ((bit+31)/32);
                    lastboundary = pt.Boundary;
                }

                s = row[(int)HdrIndex.Category].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Category, filename, stats.CurrentLine);
                }
                pt.Category = Product.DigitalPointCategories[s];
                if(pt.Category == null)
                {
                    ThrowInvalidFieldError(HdrIndex.Category, string.Format("Illegal binary point category '{0}'", s), filename, stats.CurrentLine);
                }

                // Numbering comes after every check, so a row that throws consumes no number; the
                // post-increment gives this point the current value and advances bit for the next
                // row.
                pt.PointNumber = bit++;

                // The three links are made only once the point is complete; a throw on a later row
                // leaves the points from earlier rows already linked.
                pt.Object.DigitalPoints.Add(pt);
                pt.Category.Points.Add(pt);
                Product.DigitalPoints.Add(pt);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }
        #endregion

        /// <summary>
        /// Always throws; val carries the specific complaint and is put in front of file:line, e.g.
        /// Illegal Model 'X' - points.csv:7.
        /// </summary>
        private void ThrowInvalidFieldError(HdrIndex indx, string val, string filename, int line)
        {
            throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), string.Format("{0} - {1}:{2}",val, filename, line));
        }

        private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}",file, line) );
        }

    }
}
