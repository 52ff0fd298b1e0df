/*
 * Reads Modbus attribute rows (Name, Modbus Category, Writable). Each ModbusAttribute is linked to
 * a category that is already in Product.ModbusCategories, so ModbusCategoryParser must run first.
 * Every attribute is stored twice: in its category's Attributes and in Product.ModbusAttributes.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
public class ModbusAttributeParser : IDataSourceParser {
    enum HdrIndex {Name, ModbusCategory, Writable}
    static string[] hdr = {"Name", "Modbus Category", "Writable"};
    IProduct product;

    public string DataSourceName {get{return "ModbusAttribute";}}
    public IProduct Product {
        get {return product;}
        set {product = value;}
    }

    public int ParseCSVFile(Stream strm, string filename) {
        string[] row;
        CSVFile csv = new CSVFile(strm);
        CSVStatistics stats = new CSVStatistics();

        // process the header row as column names
        row = csv.GetLine();
        CSVFile.VerifyHeader(row, hdr);
        stats.IncrementParsedLines();

        while ((row = csv.GetLine()) != null) {
            row = CSVFile.NormalizeRow(row, hdr.Length);
            string val;
            var modbusAttr = new ModbusAttribute();

            //File is of the form (Name, ModbusCategory, Writable)
            val = row[(int)HdrIndex.Name].Trim();
            if (val == string.Empty) {
                ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
            }
            modbusAttr.Name = val;

            val = row[(int)HdrIndex.ModbusCategory].Trim();
            if (val == string.Empty) {
                ThrowFieldEmptyError(HdrIndex.ModbusCategory, filename, stats.CurrentLine);
            }
            // Resolves the category by its trimmed name; a null result means no category with that
            // Name was loaded.
            modbusAttr.ModbusCategory = Product.ModbusCategories[val];
            if (modbusAttr.ModbusCategory == null) {
                // This message embeds the file and line itself, because the invalid-field
                // exception has no location argument.
                ThrowInvalidFieldError(HdrIndex.ModbusCategory,
                    string.Format("Invalid Modbus Category '{0}'. {1}:{2}", val, filename, stats.CurrentLine));
            }

            val = row[(int)HdrIndex.Writable].Trim();
            if (val == string.Empty) {
                ThrowFieldEmptyError(HdrIndex.Writable, filename, stats.CurrentLine);
            }
            // Boolean.Parse accepts "true" or "false" in any letter case and throws
            // FormatException for anything else, such as "yes" or "1".
            modbusAttr.IsWritable = Boolean.Parse(val);

            // The category and the product list hold the same object, so a change made through one
            // is visible through the other.
            modbusAttr.ModbusCategory.Attributes.Add(modbusAttr);
            Product.ModbusAttributes.Add(modbusAttr);

            stats.IncrementParsedLines();
        }
        // Takes off 2 for the header and the trailing line, as the other parsers do.
        return stats.CurrentLine - 2;
    }

    /// <summary>
    /// Always throws, giving the location as file:line.
    /// </summary>
    void ThrowFieldEmptyError(HdrIndex indx, string file, int line) {
        throw new CSVParsingFieldEmptyException(DataSourceName,
                                                indx.ToString(),
                                                string.Format("{0}:{1}",
                                                    file, line)
                                               );
    }

    /// <summary>
    /// Always throws; callers put the location into val.
    /// </summary>
    void ThrowInvalidFieldError(HdrIndex indx, string val) {
        throw new CSVParsingInvalidFieldException(DataSourceName,
                                                  indx.ToString(),
                                                  val);
    }
}
} // namespace Basler.AppColdFireGenI
