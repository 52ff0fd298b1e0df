/*
 * Reads element attribute rows and adds each one as an ElementAttribute to the
 * ElementAttributeCollection named in its first column. Each row resolves names against product
 * collections filled beforehand: ElementAttributeCollections, ConfigOptions, ListMappings, Units
 * and DisplayRanges. Name, Description and Unit are required, and the other columns are optional.
 * When an attribute has a list mapping, Default and Disable must be integers with a component in
 * that mapping and are stored in integer form, while Maximum, Minimum and Increment are rejected.
 * Unlike the invalid-field errors, the empty-field errors here carry no file or line.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    public class ElementAttributeParser : IDataSourceParser
    {
        private enum HdrIndex
        {
            AttributeCollection   =  0,
            Name  =  1,
            Description   =  2,
            ConfigurationMembership   =  3,
            ListMapping   =  4,
            Unit   =  5,
            DisplayRange  =  6,
            Default   =  7,
            Maximum   =  8,
            Minimum   =  9,
            Increment =  10,
            Disable   =  11
        };

        /// <summary>
        /// Header titles, in the column order that HdrIndex expects.
        /// </summary>
        static private string[] hdr = {
                                    "Attribute Collection",
                                    "Name",
                                    "Description",
                                    "Configuration Membership",
                                    "List Mapping",
                                    "Unit",
                                    "Display Range",
                                    "Default",
                                    "Maximum",
                                    "Minimum",
                                    "Increment",
                                    "Disable"
                                    };

        #region IDataSourceParser Members

        public string DataSourceName
        {
            get
            {
                return "ElementAttribute";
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
                ElementAttribute attrib = new ElementAttribute();

                s = row[(int)HdrIndex.AttributeCollection].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.AttributeCollection);
                }
                // The collection is looked up first and kept in coll; the attribute joins it only
                // at the end of the row.
                ElementAttributeCollection coll = Product.ElementAttributeCollections[s];
                if(coll == null)
                {
                    ThrowInvalidFieldError(HdrIndex.AttributeCollection, string.Format("Illegal attriubte collection '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }
                attrib.Name = s;

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }
                attrib.Description = s;

                // Optional; each colon-separated option name must exist in Product.ConfigOptions,
                // and every match is added to attrib.ConfigOptions.
                s = row[(int)HdrIndex.ConfigurationMembership].Trim();
                if(s != string.Empty)
                {
                    string[] opts = s.Split(':');
                    foreach(string optname in opts)
                    {
                        ConfigOption opt = Product.ConfigOptions[optname];
                        if(opt == null)
                        {
                            ThrowInvalidFieldError(HdrIndex.ConfigurationMembership, string.Format("Illegal config option '{0}'", optname), filename, stats.CurrentLine);
                        }

                        attrib.ConfigOptions.Add(opt);
                    }
                }

                // Optional; when the cell is empty, attrib.ListMapping is not assigned. This step
                // comes before the Default through Disable steps because those steps read
                // HasListMapping on the same attrib.
                s = row[(int)HdrIndex.ListMapping].Trim();
                if(s != string.Empty)
                {
                    ListMapping list = Product.ListMappings[s];
                    if(list == null)
                    {
                        ThrowInvalidFieldError(HdrIndex.ListMapping, string.Format("List mapping '{0}' invalid.", s), filename, stats.CurrentLine);
                    }

                    attrib.ListMapping = list;
                }

                s = row[(int)HdrIndex.Unit].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Unit);
                }
                // Unlike DisplayRange, a unit is required; a null lookup result means the name is
                // unknown.
                attrib.Unit = Product.Units[s];
                if(attrib.Unit == null)
                {
                    ThrowInvalidFieldError(HdrIndex.Unit, string.Format("Illegal Unit '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.DisplayRange].Trim();
                if(s != string.Empty)
                {
                    attrib.DisplayRange = Product.DisplayRanges[s];
                    if(attrib.DisplayRange == null)
                    {
                        ThrowInvalidFieldError(HdrIndex.DisplayRange, string.Format("Illegal Display Range '{0}'", s), filename, stats.CurrentLine);
                    }
                }

                s = row[(int)HdrIndex.Default].Trim();
                if(s != string.Empty)
                {
                    // With a list mapping, the default must be an integer. int.Parse throws a
                    // FormatException for text such as Low, rather than a CSV parsing exception.
                    // The parsed value must also index a non-null component. Writing back
                    // val.ToString() stores the integer form, so +03 becomes 3.
                    if(attrib.HasListMapping)
                    {
                        int val = int.Parse(s);
                        if(attrib.ListMapping.Components[val] == null)
                        {
                            ThrowInvalidFieldError(HdrIndex.Default, string.Format("Default value '{0}' not in list mapping '{1}'", s, attrib.ListMapping.Name), filename, stats.CurrentLine);
                        }
                        s = val.ToString();
                    }

                    // Without a list mapping, the trimmed text is stored with no check.
                    attrib.DefaultValue = s;
                }

                s = row[(int)HdrIndex.Maximum].Trim();
                if(s != string.Empty)
                {
                    // A list-mapped attribute may not carry Maximum, Minimum or Increment, so any
                    // value here throws. Without a mapping, the text is stored as written, with no
                    // numeric check.
                    if(attrib.HasListMapping)
                    {
                        ThrowInvalidFieldError(HdrIndex.Maximum, "Cannot define Maximum value for item with list mapping.", filename, stats.CurrentLine);
                    }
                    attrib.MaximumValue = s;
                }

                s = row[(int)HdrIndex.Minimum].Trim();
                if(s != string.Empty)
                {
                    if(attrib.HasListMapping)
                    {
                        ThrowInvalidFieldError(HdrIndex.Minimum, "Cannot define Minimum value for item with list mapping.", filename, stats.CurrentLine);
                    }
                    attrib.MinimumValue = s;
                }

                s = row[(int)HdrIndex.Increment].Trim();
                if(s != string.Empty)
                {
                    if(attrib.HasListMapping)
                    {
                        ThrowInvalidFieldError(HdrIndex.Increment, "Cannot define increment value for item with list mapping.", filename, stats.CurrentLine);
                    }
                    attrib.IncrementValue = s;
                }

                s = row[(int)HdrIndex.Disable].Trim();
                if(s != string.Empty)
                {
                    // Same integer parse, component check and normalization as the Default column.
                    if(attrib.HasListMapping)
                    {
                        int val = int.Parse(s);
                        if(attrib.ListMapping.Components[val] == null)
                        {
                            ThrowInvalidFieldError(HdrIndex.Disable, string.Format("Default value '{0}' not in list mapping '{1}'", s, attrib.ListMapping.Name), filename, stats.CurrentLine);
                        }
                        s = val.ToString();
                    }

                    attrib.DisableValue = s;
                }

                // Reached only when every column passed, so a failing row leaves coll unchanged
                // while rows added earlier stay.
                coll.Add(attrib);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        #endregion

        /// <summary>
        /// Always throws, giving only the source name and the column name; no file or line is
        /// attached, unlike ThrowInvalidFieldError.
        /// </summary>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
        
        private void ThrowInvalidFieldError(HdrIndex indx, string val, string filename, int line)
        {
            throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), string.Format("{0} - {1}:{2}",val, filename, line));
        }
    }
}
