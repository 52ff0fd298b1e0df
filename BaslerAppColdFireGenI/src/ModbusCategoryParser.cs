/*
 * Reads Modbus category rows, each with a Name and a Starting Address, and adds them to
 * Product.ModbusCategories. The starting address must be an integer from 40001 to 49999 inclusive.
 * ModbusAttributeParser looks categories up by Name, so this parser must run first.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI {
public class ModbusCategoryParser : IDataSourceParser {
    enum HdrIndex {Name, StartingAddress}
    static string[] hdr = {"Name", "Starting Address"};
    IProduct product;

    public string DataSourceName {get{return "ModbusCategory";}}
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
            var modbusCategory = new ModbusCategory();

            //File is of the form (Name, StartingAddress)
            val = row[(int)HdrIndex.Name].Trim();
            if (val == string.Empty) {
                ThrowFieldEmptyError(HdrIndex.Name, filename, stats.CurrentLine);
            }
            modbusCategory.Name = val;

            val = row[(int)HdrIndex.StartingAddress].Trim();
            if (val == string.Empty) {
                ThrowFieldEmptyError(HdrIndex.StartingAddress, filename, stats.CurrentLine);
            }
            // Int32.Parse throws FormatException for text such as "4000A" and OverflowException
            // for values beyond the int range, before the range check below runs.
            modbusCategory.StartingAddress = Int32.Parse(val);
            // Inclusive bounds: 40001 and 49999 pass, while 40000 and 50000 throw.
            if (modbusCategory.StartingAddress < 40001 || modbusCategory.StartingAddress > 49999) {
                ThrowInvalidFieldError(HdrIndex.StartingAddress,
                    string.Format("Invalid Modbus Address '{0}' {1}:{2}", modbusCategory.StartingAddress, filename, stats.CurrentLine));
            }
            // Added only after the address passes, so a rejected row leaves the collection
            // unchanged.
            Product.ModbusCategories.Add(modbusCategory);

            stats.IncrementParsedLines();
        }
        // Returns the line counter less 2, for the header and the trailing line.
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
    /// Always throws; the caller's message already includes the file and line.
    /// </summary>
    void ThrowInvalidFieldError(HdrIndex indx, string val) {
        throw new CSVParsingInvalidFieldException(DataSourceName,
                                                  indx.ToString(),
                                                  val);
    }
}
} // namespace Basler.AppColdFireGenI
