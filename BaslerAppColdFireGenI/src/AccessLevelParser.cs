using System;
using System.Globalization;
using System.IO;
using System.Text;


namespace Basler.AppColdFireGenI
{
    /// <summary>
    /// Reads the error code table into Product.ErrorCodes. It gives each code a sequential value
    /// and splits its aliases.
    /// </summary>
    public class ErrorCodeParser : IDataSourceParser
    {
        private IProduct product;

        public string DataSourceName
        {
            get { return "ErrorCode"; }
        }

        /// <summary>
        /// The product must be set before parsing is called, because every row is added to it.
        /// </summary>
        public IProduct Product {get{return product;} set{product=value;} }

        /// <summary>
        /// Parses the CSV file of error codes.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);
            stats.IncrementParsedLines();

            // This counter restarts at 0 on each call, so values are unique only within one file.
            int errValue = 0;

            // loop for the remaining records

            while ((row = csv.GetLine()) != null)
            {
                // Each row is normalized to the header's column count before the fields are read
                // by HdrIndex, so the indexing below relies on hdr and HdrIndex keeping the same
                // order.
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                ErrorCode errorCode = new ErrorCode();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                errorCode.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                errorCode.Description = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Aliases].Trim();

                // validate the value
                if (str != String.Empty)
                {
                    string[] schemaElements;
                    // Aliases are separated by colons and are not trimmed or checked for
                    // duplicates. "a::b" gives an empty alias between the two colons.
                    schemaElements = str.Split(new char[] { ':' });

                    foreach (string strElement in schemaElements)
                    {
                        errorCode.Aliases.Add(new ErrorCodeAlias(strElement));
                    }
                }

                //assign the error value and increment
                errorCode.ErrorValue = errValue++;

                // add the object to the Product
                this.Product.ErrorCodes.Add(errorCode);
                stats.IncrementParsedLines();
            }

            // CurrentLine counts the header plus each data row parsed. Subtracting 2 gives the
            // data-row count only if CurrentLine starts at 1. Any row that throws is not counted,
            // because the exception leaves the method.
            return stats.CurrentLine - 2;
        }

        /// <summary>
        /// The column order here must match HdrIndex, because rows are read by the enum's integer
        /// value.
        /// </summary>
        private static string[] hdr = new string[]{
            "Name", "Description", "Aliases"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description, Aliases
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            // Always throws. The field name reported is the HdrIndex member's name, which is not
            // the header text: "SettingGroupValue" as against "Setting Group Value".
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    /// <summary>
    /// Reads the access level table. Each level gets a sequential value, and the method then adds
    /// an "Access Levels" list mapping.
    /// </summary>
    public class AccessLevelParser : IDataSourceParser
    {
       private IProduct product;

        public string DataSourceName
        {
            get { return "AccessLevel"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of access levels.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            // Here the header line is counted before it is verified, unlike the other parsers. The
            // count is thrown away if verification fails anyway.
            stats.IncrementParsedLines();

            CSVFile.VerifyHeader(row, hdr);

            // loop for the remaining records
            int count = 0;
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                AccessLevel accessLevel = new AccessLevel();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                accessLevel.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                accessLevel.Description = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Aliases].Trim();

                // validate the value
                if (str != String.Empty)
                {
                    string[] schemaElements;
                    schemaElements = str.Split(new char[] { ':' });

                    foreach(string strElement in schemaElements)
                    {
                        accessLevel.Aliases.Add(new AccessLevelAlias(strElement));
                    }
                }

                //assign the enum value and increment
                accessLevel.Value = count++;

                // add the object to the Product
                this.Product.AccessLevels.Add(accessLevel);

                stats.IncrementParsedLines();
            }

            //now that they're all there, add them as a meta-list mapping, minus
            // the last level

            ListMapping listMapping = new ListMapping();
            listMapping.Name = "Access Levels";
            listMapping.Description = "Settings that deal with access levels";

            // Only the first Count-1 levels become list components, so the last access level in
            // the file never appears in the "Access Levels" mapping. With one level the mapping is
            // empty, and with none the loop never runs.
            int Size = Product.AccessLevels.Count;
            int count2 = 0;

            foreach(AccessLevel level in Product.AccessLevels){
                
                // Counting starts at 0, so the break fires on the final level. For 4 levels,
                // Size-1 is 3, and only indexes 0, 1 and 2 are added.
                if( count2 >= Size-1){
                    //skip the last level
                    break;
                }

                ListMappingComponent component = new ListMappingComponent();

                component.Name = level.Name;
                component.Description = level.Description;
                component.Value = level.Value;
                

                listMapping.Components.Add(component);

                count2++;
            }

            this.Product.ListMappings.Add(listMapping);

            // The count returned covers only the data rows. The list mapping added above is not
            // counted.
            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description", "Aliases"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description, Aliases
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    public class DataEncodingParser : IDataSourceParser
    {
        private IProduct product;

        public string DataSourceName
        {
            get { return "DataEncoding"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of data encodings.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                DataEncoding dataEncoding = new DataEncoding();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                dataEncoding.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                dataEncoding.Description = str;

                // add the object to the Product
                this.Product.DataEncodings.Add(dataEncoding);


                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    public class CommunicationChannelParser : IDataSourceParser
    {
        private IProduct product;

        public string DataSourceName
        {
            get { return "CommunicationChannel"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of communication channels.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                CommunicationChannel commChannel = new CommunicationChannel();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                commChannel.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                commChannel.Description = str;

                // add the object to the Product
                this.Product.CommunicationChannels.Add(commChannel);


                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

     public class ConfigOptionParser : IDataSourceParser
    {
        private IProduct product;

        public string DataSourceName
        {
            get { return "ConfigOption"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of configuration options.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                ConfigOption configOption = new ConfigOption();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                configOption.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                configOption.Description = str;

                // add the object to the Product
                this.Product.ConfigOptions.Add(configOption);


                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    /// <summary>
    /// Reads setting groups. The object parser copies every group into each object, so this file
    /// has to be loaded first.
    /// </summary>
    public class GroupParser : IDataSourceParser
    {
         private IProduct product;

        public string DataSourceName
        {
            get { return "Group"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Every column is required. The setting group value must be an integer, and rows are
        /// numbered from 0 in file order.
        /// </summary>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            int count = 0;
            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                Group group = new Group();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                group.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                group.Description = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Abbreviation].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Abbreviation);
                }

                group.Abbreviation = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.SettingGroupValue].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.SettingGroupValue);
                }

                // Int32.Parse throws FormatException or OverflowException on a non-integer or
                // out-of-range value, and those are not reported as a CSV field error.
                group.SettingGroupValue = Int32.Parse(str);

                //assign the value
                group.Value = count;

                // add the object to the Product
                this.Product.Groups.Add(group);


                stats.IncrementParsedLines();

                count++;
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description", "Abbreviation", "Setting Group Value"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description, Abbreviation, SettingGroupValue
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    public class ObjectCategoryParser : IDataSourceParser
    {
         private IProduct product;

        public string DataSourceName
        {
            get { return "ObjectCategory"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of object categories.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                ObjectCategory objCategory = new ObjectCategory();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                objCategory.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                objCategory.Description = str;


                // add the object to the colleciton
                this.Product.ObjectCategories.Add(objCategory);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    /// <summary>
    /// Reads objects. Each object needs a category that already exists, and is linked into both the
    /// category and the product.
    /// </summary>
    public class ObjectParser : IDataSourceParser
    {
       private IProduct product;

        public string DataSourceName
        {
            get { return "Object"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of objects.
        /// 
        /// If a field is missing or invalid, a <see cref="CSVParsingFieldEmptyException"/>
        /// or a <see cref="CSVParsingInvalidFieldException"/> will be thrown. If extra 
        /// header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            // The header is checked before any data row, so a wrong column layout fails before the
            // product is changed.
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                ObjectContainer objContainer = new ObjectContainer();

                // Every object gets an entry per group that already exists, so the group file has
                // to be parsed before this one. Otherwise ElementsByGroup stays empty.
                foreach (Group group in Product.Groups)
                {
                    objContainer.ElementsByGroup.AddGroup(group);
                }

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                objContainer.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                objContainer.Description = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Category].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Category);
                }

                // This lookup is by name, so the category file must already be loaded. A lookup
                // that yields null is reported below as an invalid field.
                objContainer.Category = this.Product.ObjectCategories[str];

                if (objContainer.Category == null)
                    ThrowInvalidFieldError(HdrIndex.Category, String.Format("Object Category '{0}' does not exist", str));

                // The object is linked from its category and also added to the product's object
                // list, so both collections hold it.
                objContainer.Category.Objects.Add(objContainer);

                // add the object to the colleciton
                this.Product.Objects.Add(objContainer);


                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description", "Category"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description, Category
        }

        /// <summary>
        /// Convenience function for throwing Invalid Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        /// <param name="val">string indicating what is invalid</param>
        private void ThrowInvalidFieldError(HdrIndex indx, string val)
        {
            throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), val);
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    public class ElementTypeParser : IDataSourceParser
    {
       private IProduct product;

        public string DataSourceName
        {
            get { return "ElementType"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of element types.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                ElementType elemType = new ElementType();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                elemType.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                elemType.Description = str;

                // add the object to the Product
                this.Product.ElementTypes.Add(elemType);


                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    /// <summary>
    /// Reads the display range definitions. Their limits come later from the display range
    /// attribute table, which looks ranges up by name.
    /// </summary>
    public class DisplayRangeParser : IDataSourceParser
    {
     private IProduct product;

        public string DataSourceName
        {
            get { return "DisplayRange"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of display ranges.
        /// 
        /// If a field is missing, a <see cref="CSVParsingFieldEmptyException"/>
        /// will be thrown. If extra header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                DisplayRange displayRange = new DisplayRange();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                displayRange.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description);
                }

                displayRange.Description = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.IxsatroEncoding].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.IxsatroEncoding);
                }

                // The text is stored as given and is not looked up against data encodings.
                displayRange.IxsatroEncoding = str;

                // add the object to the colleciton
                this.Product.DisplayRanges.Add(displayRange);

                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description", "Ixsatro Encoding"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description, IxsatroEncoding
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    /// <summary>
    /// Reads limit rows for display ranges. Each row refers to a range, display format and unit
    /// that already exist, and every column is required.
    /// </summary>
    public class DisplayRangeAttributeParser : IDataSourceParser
    {
     private IProduct product;

        public string DataSourceName
        {
            get { return "DisplayRangeAttribute"; }
        }

        public IProduct Product { get { return product; } set { product = value; } }

        /// <summary>
        /// Parses the CSV file of display range attributes.
        /// 
        /// If a field is missing or invalid, a <see cref="CSVParsingFieldEmptyException"/>
        /// or a <see cref="CSVParsingInvalidFieldException"/> will be thrown. If extra 
        /// header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                // It is assigned from the lookup below. A null lookup throws before this is used.
                DisplayRange displayRange;
                DisplayRangeAttribute displayRangeAttribute= new DisplayRangeAttribute();

                // get the actual value from the csv
                str = row[(int)HdrIndex.RangeName].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.RangeName);
                }
                // The range is found by name, so the display range file must be parsed first. All
                // rows naming the same range add their attributes to that one range.
                displayRange = this.Product.DisplayRanges[str];

                if(displayRange == null)
                {
                    ThrowInvalidFieldError(HdrIndex.RangeName, String.Format("Invalid display range '{0}'", str));
                }

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Name);
                }

                displayRangeAttribute.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.MinimumValue].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.MinimumValue);
                }

                // Single.Parse uses the invariant culture, so the decimal separator does not depend
                // on the machine's locale. A bad value throws FormatException instead of a CSV
                // field error.
                displayRangeAttribute.MinimumValue = Single.Parse(str, CultureInfo.InvariantCulture);

                // get the actual value from the csv
                str = row[(int)HdrIndex.MinimumInclusive].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.MinimumInclusive);
                }

                // Boolean.Parse accepts only "True" or "False", in any letter case, after
                // trimming. Text such as "1" or "yes" throws FormatException.
                displayRangeAttribute.MinimumInclusive= Boolean.Parse(str);

                // get the actual value from the csv
                str = row[(int)HdrIndex.MaximumValue].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.MaximumValue);
                }

                displayRangeAttribute.MaximumValue= Single.Parse(str, CultureInfo.InvariantCulture);

                // get the actual value from the csv
                str = row[(int)HdrIndex.MaximumInclusive].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.MaximumInclusive);
                }

                displayRangeAttribute.MaximumInclusive = Boolean.Parse(str);

                // get the actual value from the csv
                str = row[(int)HdrIndex.OutOfRange].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.OutOfRange);
                }

                displayRangeAttribute.OutOfRange = Boolean.Parse(str);

                // get the actual value from the csv
                str = row[(int)HdrIndex.DisplayFormat].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.DisplayFormat);
                }

                // Display formats and units are looked up by name, so they must be in the product
                // before this file is parsed.
                DisplayFormat displayFormat = this.Product.DisplayFormats[str];

                if (displayFormat == null)
                {
                    ThrowInvalidFieldError(HdrIndex.DisplayFormat, String.Format("Invalid Display Format '{0}'", str));
                }

                displayRangeAttribute.DisplayFormat = displayFormat;


                // get the actual value from the csv
                str = row[(int)HdrIndex.Unit].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Unit);
                }

                Unit unit = this.Product.Units[str];

                if (unit == null)
                {
                    ThrowInvalidFieldError(HdrIndex.Unit, String.Format("Invalid Unit '{0}'", str));
                }

                displayRangeAttribute.Unit = unit;

                // add the object to the Product
                displayRange.Ranges.Add(displayRangeAttribute);


                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Range Name", "Name", "Minimum Value", "Minimum Inclusive", "Maximum Value", "Maximum Inclusive", "Out Of Range", "Display Format", "Unit"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            RangeName, Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange, DisplayFormat, Unit
        }

        /// <summary>
        /// Convenience function for throwing Invalid Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        /// <param name="val">string indicating what is invalid</param>
        private void ThrowInvalidFieldError(HdrIndex indx, string val)
        {
            throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), val);
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        private void ThrowFieldEmptyError(HdrIndex indx)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString());
        }
    }

    /// <summary>
    /// Reads attribute collections. Each names a data type that is already in the product.
    /// </summary>
    public class ElementAttributeCollectionParser : IDataSourceParser
    {
         private IProduct product;

        public string DataSourceName
        {
            get { return "ElementAttributeCollection"; }
        }

        public IProduct Product {get{return product;} set { product = value;} }

        /// <summary>
        /// Parses the CSV file of element attribute collections.
        /// 
        /// If a field is missing or invalid, a <see cref="CSVParsingFieldEmptyException"/>
        /// or a <see cref="CSVParsingInvalidFieldException"/> will be thrown. If extra 
        /// header columns are found or if required columns are missing,
        /// a <see cref="CSVParsingInvalidHeaderException"/> will be thrown.
        /// </summary>
        /// <param name="strm">Open stream containing the CSV file to load</param>
        /// <param name="filename">File name (for error reporting purposes only)</param>
        /// <returns>Number of rows parsed</returns>
        public int ParseCSVFile(Stream strm, string filename)
        {
            string[] row;
            CSVFile csv = new CSVFile(strm);
            CSVStatistics stats = new CSVStatistics();

            //header
            row = csv.GetLine();
            CSVFile.VerifyHeader(row, hdr);

            stats.IncrementParsedLines();

            // loop for the remaining records
            while ((row = csv.GetLine()) != null)
            {
                row = CSVFile.NormalizeRow(row, hdr.Length);

                // convert the row from CSV to strongly-typed variables
                string str;
                ElementAttributeCollection elAtrColl= new ElementAttributeCollection();

                // get the actual value from the csv
                str = row[(int)HdrIndex.Name].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    // Unlike the other parsers, errors here add the file name and
                    // stats.CurrentLine to the message. At this point CurrentLine has not yet been
                    // incremented for the failing row.
                    ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
                }

                elAtrColl.Name = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.Description].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.Description, filename, stats.CurrentLine);
                }

                elAtrColl.Description = str;

                // get the actual value from the csv
                str = row[(int)HdrIndex.DataType].Trim();

                // validate the value
                if (str == String.Empty)
                {
                    ThrowFieldEmptyError(HdrIndex.DataType, filename, stats.CurrentLine);
                }

                // The data type is looked up by name among Product.DataTypes, which must already
                // be loaded.
                elAtrColl.DataType = Product.DataTypes[str];

                if (elAtrColl.DataType == null)
                {
                    ThrowInvalidFieldError(HdrIndex.DataType, String.Format("Invalid data type '{0}'", str), filename, stats.CurrentLine);
                }

                // add the object to the colleciton
                this.Product.ElementAttributeCollections.Add(elAtrColl);


                stats.IncrementParsedLines();
            }

            return stats.CurrentLine - 2;
        }

        private static string[] hdr = new string[]{
            "Name", "Description", "Data Type"};

        /// <summary>
        /// Enumeration for index value in each row
        /// </summary>
        private enum HdrIndex
        {
            Name, Description, DataType
        }

        /// <summary>
        /// Convenience function for throwing Invalid Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        /// <param name="val">string indicating what is invalid</param>
        /// <param name="file">string indicating the file</param>
        /// <param name="line">string indicating the line number in the file</param>
        private void ThrowInvalidFieldError(HdrIndex indx, string val, string file, int line)
        {
            // The location is appended as "message - file:line".
            throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), String.Format("{0} - {1}:{2}", val, file, line));
        }

        /// <summary>
        /// Convenience function for throwing CDF Empty Field exceptions
        /// </summary>
        /// <param name="indx">index into the row</param>
        /// <param name="file">string indicating the file</param>
        /// <param name="line">string indicating the line number in the file</param>
        private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
        {
            throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), String.Format("{0}:{1}", file, line));
        }
    }
}
