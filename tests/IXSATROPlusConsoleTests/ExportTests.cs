using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Basler.IXSATRO.DataLibrary;
using Basler.IXSATRO.MainLibrary;
using Xunit;

namespace IXSATROPlusConsoleTests
{
    /// <summary>
    /// The console's export of a Load Share Module settings file that the test writes through the
    /// plug-in's own domain (a new file, as File > New and Save make it).
    /// </summary>
    public class ExportTests : IDisposable
    {
        private const string DeviceName = "Load Share Module";
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "IXSATROPlusConsoleTests_" + Guid.NewGuid().ToString("N"));

        public ExportTests() { Directory.CreateDirectory(_dir); }

        public void Dispose() { try { Directory.Delete(_dir, true); } catch (IOException) { } }

        /// <summary>Writes a new settings file of the plug-in (Gateway set to 10.20.30.40); returns its settings by name.</summary>
        private Dictionary<string, string> WriteSettingsFile(string file)
        {
            BaseDomain domain = new Basler.IXSATRO.LoadShareModule.Startup().CreateDomain();
            domain.DefaultDatabasePath = Path.Combine(ConsoleTests.BinFolder, "Data");
            bool valid = false;
            domain.BaseStartup(null, ref valid);
            // A value of its own, so the export shows the file's data and not the device defaults.
            domain.Dac.SettingsFileData.Settings.SaveSetting("Gateway", "10.20.30.40");
            domain.Dac.SettingsFileData.SettingsFileInfo.SetupSaveFile(file, false);
            Assert.True(ShellCommands.SaveSettingsFile(domain.Dac.SettingsFileData, domain.ProgramData.DataFileVersion));
            var settings = domain.Dac.SettingsFileData.Settings.SettingItems.Cast<SettingsCollection.SettingItem>().ToDictionary(s => s.Name, s => s.Data);
            domain.Destroy();
            return settings;
        }

        [Fact]
        public void ExportWritesEverySettingOnceAsNameAndData()
        {
            string file = Path.Combine(_dir, "lsm.bstx"), csv = Path.Combine(_dir, "lsm export.csv");
            Dictionary<string, string> settings = WriteSettingsFile(file);

            // The test sets the plug-in active on the host's in-memory plug-in list (ConsoleHost).
            int code = ConsoleTests.Run("IXSATROPlusConsoleTests.ConsoleHost.exe", out string output, DeviceName, "-i", file, "-o", csv);
            Assert.True(code == 0, output);
            Assert.Contains(string.Format("The settings were exported to '{0}'.", csv), output);

            string[] lines = File.ReadAllLines(csv);
            Assert.Equal("Name,Data", lines[0]);
            var rows = lines.Skip(1).Where(l => l.Length > 0).Select(l => l.Split(new[] { ',' }, 2)).ToList();
            Assert.NotEmpty(rows);
            var names = rows.Select(r => r[0]).ToList();
            Assert.Equal(names.Distinct().Count(), names.Count);
            Assert.All(rows, r => Assert.Equal(2, r.Length));
            // A list setting (Use DHCP, On/Off) is written as its text, every other one as the file holds it.
            Assert.All(rows, r => Assert.True(settings.ContainsKey(r[0]) && (settings[r[0]] == r[1] || r[0] == "UseDHCP"), string.Join(",", r) + " is not the file's"));
            Assert.Contains(rows, r => r[0] == "UseDHCP" && r[1] == (settings["UseDHCP"] == "1" ? "On" : "Off"));
            Assert.Contains("Gateway,10.20.30.40", lines);
        }

        [Fact]
        public void InactivePluginIsRefused()
        {
            string file = Path.Combine(_dir, "lsm.bstx"), csv = Path.Combine(_dir, "out.csv");
            WriteSettingsFile(file);

            // Run straight: the plug-in is active only when the activation store says so.
            int code = ConsoleTests.Run("IXSATROPlusConsole.exe", out string output, "-i", file, "-o", csv);
            Assert.Equal(1, code);
            Assert.Contains(string.Format("The '{0}' device plugin has not been activated.", DeviceName), output);
            Assert.False(File.Exists(csv));
        }
    }
}
