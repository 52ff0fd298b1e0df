/*
 * Reads a CSV stream of element rows and checks the header against the twelve expected column
 * titles. Each following row becomes an Element whose object, type, models, attribute collection,
 * group, access levels and Modbus attributes are looked up by name in the tables of the assigned
 * Product. Each required field is trimmed, tested for emptiness and then resolved. The first
 * failure throws a CSVParsing exception carrying the data source name, the HdrIndex field name,
 * and the file and line. A row that passes is added to its object and to the product's element
 * list, which later rows are checked against for duplicate keys.
 */
namespace Basler.AppColdFireGenI
{
	using System;
	using System.IO;
	using System.Text. RegularExpressions;

    /// <summary>
    /// Builds elements and links each one to an object, type, models, attribute collection, group,
    /// permissions and Modbus attributes. All of these tables must be loaded first.
    /// </summary>
    public class ElementParser : IDataSourceParser
    {
        /// <summary>
        /// Column positions within a row. Each value is the index of the matching title in hdr. The
        /// enum name, such as ModelMembership, is the field label written into exceptions, not the
        /// spaced header title.
        /// </summary>
        private enum HdrIndex
        {
            ObjectName  =  0,
            Name  =  1,
            Type  =  2,
            Description  =  3,
            Key   =  4,
            ModelMembership    =  5,
            AttributeCollection   =  6,
            Group =  7,
            ReadPermission  =  8,
            WritePermission  =  9,
            ModbusAttribute   =  10,
            IxsatroProperty   =  11
        };

        /// <summary>
        /// Expected header titles in column order. VerifyHeader compares the first line against
        /// them, and hdr.Length (12) sets the row width passed to NormalizeRow.
        /// </summary>
        static private string[] hdr = {
                                      "Object Name",
                                      "Name",
                                      "Type",
                                      "Description",
                                      "Key",
                                      "Model Membership",
                                      "Attribute Collection",
                                      "Group",
                                      "Read Permission",
                                      "Write Permission",
                                      "Modbus Attribute",
                                      "Ixsatro Property",
                                      };

        #region IDataSourceParser Members

        public string DataSourceName
        {
            get
            {
                // Used as the source label in every exception the helpers below throw.
                return "ObjectElement";
            }
        }

        /// <summary>
        /// Holds every lookup table and receives the parsed elements. ParseCSVFile dereferences it
        /// with no null check, so it must be assigned before parsing.
        /// </summary>
        private IProduct product;
        public IProduct Product
        {
            get { return product; }
            set { product = value; }
        }

        /// <summary>
        /// Processing stops at the first bad row by exception. Elements from earlier rows stay
        /// registered in the product and their objects.
        /// </summary>
        public int ParseCSVFile(Stream strm, string filename)
        {
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();
            string[] row;

            // The first line is taken as the header and is counted through IncrementParsedLines
            // before any data row is read.
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);
            stats.IncrementParsedLines();

            while((row = csv.GetLine()) != null)
            {
                // Passing hdr.Length ties the row width to the twelve columns HdrIndex addresses,
                // up to IxsatroProperty at index 11.
                row = CSVFile.NormalizeRow(row, hdr.Length);

                string s;
                Element elem = new Element();
                
                s = row[(int)HdrIndex.ObjectName].Trim();
                if(s == string.Empty)
                {
                    // The helper always throws, so the lookup below never runs with an empty name.
                    ThrowFieldEmptyError(HdrIndex.ObjectName, filename, stats.CurrentLine);
                }
                // A name with no match yields null here, which the next check turns into an
                // invalid-field error.
                elem.Object = Product.Objects[s];
                if(elem.Object == null)
                {
                    ThrowInvalidFieldError(HdrIndex.ObjectName, string.Format("Unable to locate Object '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.Name].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
                }
                elem.Name = s;

                // This value is trimmed, like the other columns, so surrounding spaces do not go
                // into the element type lookup.
                s = row[(int)HdrIndex.Type].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Type, filename, stats.CurrentLine);
                }
                elem.ElementType = Product.ElementTypes[s];
                if(elem.ElementType == null)
                {
                    ThrowInvalidFieldError(HdrIndex.Type, string.Format("Illegal Element Type '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.Description].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
                }
                elem.Description = s;

                // A key such as ' 42 ' becomes 42 after trimming. Text that long.Parse cannot
                // read, or a value outside long's range, raises the framework's FormatException or
                // OverflowException rather than a CSVParsing exception.
                s = row[(int)HdrIndex.Key].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Key, filename, stats.CurrentLine);
                }
                // The key must parse as a long and must be unique across all elements loaded so
                // far in the product.
                elem.Key = long.Parse(s);
                if(Product.Elements.KeyExists(elem.Key))
                {
                    // Here the detail holds only file and line, and the field label is the fixed
                    // text 'Duplicate Key' instead of a column name.
                    ThrowDuplicateKeyError(string.Format("{0}:{1}", filename, stats.CurrentLine));
                }

                s = row[(int)HdrIndex.ModelMembership].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.ModelMembership, filename, stats.CurrentLine);
                }
                // The literal "All" adds the whole model collection. Any other value is a
                // colon-separated list of model names.
                if(s == "All")
                {
                    elem.Models.Add(Product.Models);
                }
                else
                {
                    // 'A:B' gives two lookups, 'A' then 'B'. Segments are not trimmed one by one,
                    // so 'A: B' looks up ' B'. The 'All' test above is exact and case-sensitive,
                    // so 'all' is looked up as a single model name.
                    string[] models = s.Split(':');
                    foreach(string mod in models)
                    {
                        Model m = Product.Models[mod];
                        if(m == null)
                        {
                            ThrowInvalidFieldError(HdrIndex.ModelMembership, string.Format("Illegal Model '{0}'", mod), filename, stats.CurrentLine);
                        }
                        // Only reached with a non-null model, because the helper above throws on a
                        // missing name.
                        elem.Models.Add(m);
                    }
                }

                s = row[(int)HdrIndex.AttributeCollection].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.AttributeCollection, filename, stats.CurrentLine);
                }
                elem.Attributes = Product.ElementAttributeCollections[s];
                if(elem.Attributes == null)
                {
                    ThrowInvalidFieldError(HdrIndex.AttributeCollection, string.Format("Invalid element attribute collectoin'{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.Group].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Group, filename, stats.CurrentLine);
                }
                elem.Group = Product.Groups[s];
                if(elem.Group == null)
                {
                    ThrowInvalidFieldError(HdrIndex.Group, string.Format("Invalid Group '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.ReadPermission].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.ReadPermission, filename, stats.CurrentLine);
                }
                // Read and write permissions resolve through the same AccessLevels table, so both
                // columns accept the same names.
                elem.ReadAccess = Product.AccessLevels[s];
                if(elem.ReadAccess == null)
                {
                    ThrowInvalidFieldError(HdrIndex.ReadPermission, string.Format("Invalid Permission '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.WritePermission].Trim();
                if(s == string.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.WritePermission, filename, stats.CurrentLine);
                }
                elem.WriteAccess = Product.AccessLevels[s];
                if(elem.WriteAccess == null)
                {
                    ThrowInvalidFieldError(HdrIndex.WritePermission, string.Format("Invalid Permission '{0}'", s), filename, stats.CurrentLine);
                }

                s = row[(int)HdrIndex.ModbusAttribute].Trim();
                // Unlike the columns above, an empty Modbus column is allowed and leaves the
                // element with no Modbus attributes.
                if(s != string.Empty)
                {
                    // Each Modbus attribute is linked both ways: the element records the
                    // attribute, and the attribute's category records the element. A row that
                    // fails on a later attribute leaves the earlier category links in place.
                    string[] attribs = s.Split(':');
                    foreach(string a in attribs)
                    {
                        ModbusAttribute attrib = Product.ModbusAttributes[a];
                        if(attrib == null)
                        {
                            ThrowInvalidFieldError(HdrIndex.ModbusAttribute, string.Format("Illegal Modbus Attribute '{0}'", a), filename, stats.CurrentLine);
                        }
                        elem.ModbusAttributes.Add(attrib);
                        // attrib is non-null here because the helper throws on a missing name. Its
                        // category gains this element before the element is added to the product.
                        attrib.ModbusCategory.Elements.Add(elem);
                    }
                }

                // This column is optional and may be stored as an empty string.
                elem.IxsatroProperty = row[(int)HdrIndex.IxsatroProperty].Trim();

                // The element is registered with its object and then with the product only after
                // every check has passed. Later rows' key checks rely on the product registration.
                elem.Object.AddElement(elem);
                Product.Elements.Add(elem);

                stats.IncrementParsedLines();
            }

            // The count comes from the statistics object. The header and each stored row each
            // advance it once.
            return stats.CurrentLine - 2;
        }

        #endregion

        private void ThrowDuplicateKeyError(string err)
        {
            // The single argument already holds 'file:line', built by the caller.
            throw new CSVParsingInvalidFieldException(DataSourceName, "Duplicate Key", err );
        }
        
        private void ThrowInvalidFieldError(HdrIndex indx, string val, string filename, int line)
        {
            // Detail reads 'message - file:line', for example "Illegal Model 'X' -
            // elements.csv:7", and the field label is the HdrIndex name.
            throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), string.Format("{0} - {1}:{2}",val, filename, line));
        }

        private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
        {
            // Detail is only 'file:line', since the field label already names the empty column.
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}",file, line) );
        }
    }
}
