/*
 * Each test packs a small product-data archive and checks what Product.CreateProduct reads from
 * it. GoodFiles supplies a valid set: a manifest naming the config and parser directories, a
 * config that enables Metering and names the error-code and unit CSV sources, and those CSVs. Each
 * test copies that set, removes or replaces one entry to provoke a case, then passes the path from
 * WriteArchive to CreateProduct. xUnit creates a new instance per test, so every test gets its own
 * temp directory, which Dispose deletes with its contents.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using Basler.AppColdFireGenI;
using ICSharpCode.SharpZipLib.GZip;
using ICSharpCode.SharpZipLib.Tar;
using Xunit;

namespace AppColdFireGenITests
{
    /// <summary>
    /// Product.CreateProduct on small product-data archives written by the test.
    /// </summary>
    public class ProductTests : IDisposable
    {
        /// <summary>
        /// The "N" format gives 32 hex digits with no hyphens, so each instance gets a directory
        /// name of its own.
        /// </summary>
        private readonly string dir = Path.Combine(Path.GetTempPath(), "cfgeni-" + Guid.NewGuid().ToString("N"));

        public ProductTests() { Directory.CreateDirectory(dir); }

        public void Dispose() { Directory.Delete(dir, true); }

        private const string Manifest =
            "<Manifest><ConfigDir>config</ConfigDir><ParserPluginDir>parsers</ParserPluginDir></Manifest>";

        private const string Config =
            "<BuildConfig><Application><BuildOptions><Metering><Enabled>1</Enabled></Metering></BuildOptions></Application>" +
            "<DataSources><ErrorCode><Source>errors.csv</Source></ErrorCode><Unit><Source>units.csv</Source></Unit></DataSources></BuildConfig>";

        /// <summary>
        /// Every call writes to the same product.tar.gz, so a second call in one test replaces the
        /// first archive. The usings dispose tar, then gzip, then the file, so the archive is
        /// complete before its path is returned.
        /// </summary>
        private string WriteArchive(IDictionary<string, string> files)
        {
            string path = Path.Combine(dir, "product.tar.gz");
            using (FileStream fs = File.Create(path))
            using (GZipOutputStream gz = new GZipOutputStream(fs))
            using (TarOutputStream tar = new TarOutputStream(gz, Encoding.ASCII))
            {
                foreach (KeyValuePair<string, string> f in files)
                {
                    byte[] data = Encoding.ASCII.GetBytes(f.Value);
                    TarEntry e = TarEntry.CreateTarEntry(f.Key);
                    // Size is set before PutNextEntry because the header written there records the
                    // entry length. ASCII gives one byte per character.
                    e.Size = data.Length;
                    tar.PutNextEntry(e);
                    tar.Write(data, 0, data.Length);
                    tar.CloseEntry();
                }
            }
            return path;
        }

        private Dictionary<string, string> GoodFiles()
        {
            // The Range row's empty Aliases field is accepted here, unlike the empty Description
            // in CreateProduct_BadCsvRowsThrow.
            return new Dictionary<string, string>
            {
                { "./manifest.xml", Manifest },
                { "./parsers/parsers.dll", "x" },
                { "./config/config.xml", Config },
                { "./config/errors.csv", "Name,Description,Aliases\nBadKey,Key not found,NOKEY:KEY\nRange,Out of range,\n" },
                { "./config/units.csv", "Name,Description,Abbreviation,Unit Base,Conversion\nVolt,Volts,V,,\nKilovolt,Kilovolts,kV,Volt,\n" },
            };
        }

        [Fact]
        public void CreateProduct_ReadsConfigAndCsvSources()
        {
            IProduct p = Product.CreateProduct(WriteArchive(GoodFiles()));

            Assert.True(p.BuildOptions.OptionDefined("Metering"));
            Assert.Equal(2, p.ErrorCodes.Count);
            ErrorCode range = p.ErrorCodes[1];
            Assert.Equal("Range", range.Name);
            // "NOKEY:KEY" gives two aliases, so the colon separates aliases within the field.
            Assert.Equal(2, p.ErrorCodes[0].Aliases.Count);
            Assert.Equal(2, p.Units.Count);
            // Kilovolt's Unit Base names Volt, so its BaseUnit must be the very object stored
            // under "Volt".
            Assert.Same(p.Units["Volt"], p.Units["Kilovolt"].BaseUnit);
            Assert.Equal("kV", p.Units["Kilovolt"].Abbreviation);
        }

        [Fact]
        public void CreateProduct_ReadsDecimalsWithAPeriodWhateverTheLocale()
        {
            var files = GoodFiles();
            // Adds a ConversionFactor source just before Unit inside DataSources.
            files["./config/config.xml"] = Config.Replace("<Unit>", "<ConversionFactor><Source>conversions.csv</Source></ConversionFactor><Unit>");
            files["./config/conversions.csv"] = "Name,Description,A Numerator,A Denominator,B Numerator,B Denominator\nCtoF,Celsius to Fahrenheit,1.8,1,32.5,1\n";
            CultureInfo culture = CultureInfo.CurrentCulture;
            // de-DE uses a comma as its decimal separator, so 1.8 and 32.5 come out right only if
            // parsing ignores the current culture. The finally block restores the culture for
            // later tests.
            CultureInfo.CurrentCulture = new CultureInfo("de-DE");
            try
            {
                ConversionFactor cf = Product.CreateProduct(WriteArchive(files)).Conversions["CtoF"];
                Assert.Equal(1.8f, cf.A_Numerator);
                Assert.Equal(32.5f, cf.B_Numerator);
            }
            finally
            {
                CultureInfo.CurrentCulture = culture;
            }
        }

        [Fact]
        public void CreateProduct_MissingPiecesThrow()
        {
            var noManifest = GoodFiles();
            noManifest.Remove("./manifest.xml");
            // Assert.Throws requires exactly Exception, not a subclass.
            Assert.Contains("Manifest", Assert.Throws<Exception>(() => Product.CreateProduct(WriteArchive(noManifest))).Message);

            var noSource = GoodFiles();
            noSource.Remove("./config/units.csv");
            // The message must give the source path as config directory plus Source.
            Assert.Contains("config/units.csv", Assert.Throws<Exception>(() => Product.CreateProduct(WriteArchive(noSource))).Message);
        }

        [Fact]
        public void CreateProduct_BadCsvRowsThrow()
        {
            var unknownBase = GoodFiles();
            // Volt is no longer defined, so Kilovolt's base unit cannot be resolved.
            unknownBase["./config/units.csv"] = "Name,Description,Abbreviation,Unit Base,Conversion\nKilovolt,Kilovolts,kV,Volt,\n";
            Assert.Throws<CSVParsingInvalidFieldException>(() => Product.CreateProduct(WriteArchive(unknownBase)));

            var badHeader = GoodFiles();
            // The second header is "Text" where "Description" is required.
            badHeader["./config/errors.csv"] = "Name,Text,Aliases\nBadKey,Key not found,\n";
            Assert.Throws<CSVVerifyHeaderException>(() => Product.CreateProduct(WriteArchive(badHeader)));

            var emptyField = GoodFiles();
            emptyField["./config/errors.csv"] = "Name,Description,Aliases\nBadKey,,\n";
            Assert.Throws<CSVParsingFieldEmptyException>(() => Product.CreateProduct(WriteArchive(emptyField)));
        }
    }
}
