// Stand-in for Basler.SparkleDotNET, the shell's update checker (Help > Check for Updates). Only the
// members the shell calls are here. No update server exists on this machine: the feed is the appcast
// named by the appSettings key "SUFeedURL" of the program's .config (a file path or URL); with none set,
// or none readable, the check reports that no update is available. A feed item whose sparkle:version
// (or enclosure sparkle:version) is newer than the program's file version is reported as an update.
using System;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;
using Microsoft.Win32;

namespace Basler.SparkleDotNET
{
    public class SUUpdater
    {
        public delegate void SUInternalUpdateFoundDelegate();

        const string SparkleNs = "http://www.andymatuschak.org/xml-namespaces/sparkle";
        const string SettingsKey = @"Software\Basler Electric\SparkleDotNET";
        static SUUpdater shared;

        /// <summary>Called when a check finds an update.</summary>
        public SUInternalUpdateFoundDelegate IntUpdateFoundDelegate { get; set; }

        public static SUUpdater SharedUpdater() => shared ?? (shared = new SUUpdater());

        /// <summary>The feed in use: the "SUFeedURL" appSetting, else none.</summary>
        public string FeedUrl => ConfigurationManager.AppSettings["SUFeedURL"];

        /// <summary>Checks the feed and tells the user the result.</summary>
        public void CheckForUpdates()
        {
            string title = Application.ProductName;
            Version current = CurrentVersion();
            string newest = FindNewerItem(current, out string itemTitle);
            if (newest == null)
            {
                MessageBox.Show($"You're up to date.\n\n{title} {current} is the newest version available.",
                    "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            IntUpdateFoundDelegate?.Invoke();
            MessageBox.Show($"A new version is available: {itemTitle} ({newest}).\nYou have {current}.",
                "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        /// <summary>Asks whether updates are checked automatically and keeps the answer per user.</summary>
        public void UpdateUserSettings()
        {
            using (var key = Registry.CurrentUser.CreateSubKey(SettingsKey))
            {
                bool auto = (key.GetValue("AutomaticallyCheck", "0") as string) == "1";
                var answer = MessageBox.Show(
                    "Check for updates automatically?\n\nCurrently: " + (auto ? "yes" : "no"),
                    "Update Settings", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                if (answer != DialogResult.Cancel)
                    key.SetValue("AutomaticallyCheck", answer == DialogResult.Yes ? "1" : "0");
            }
        }

        static Version CurrentVersion()
        {
            var asm = Assembly.GetEntryAssembly();
            if (asm == null) return new Version(0, 0);
            return Version.TryParse(FileVersionInfo.GetVersionInfo(asm.Location).FileVersion, out var v) ? v : asm.GetName().Version;
        }

        /// <summary>The version of the newest feed item above current, else null.</summary>
        string FindNewerItem(Version current, out string itemTitle)
        {
            itemTitle = null;
            string url = FeedUrl;
            if (string.IsNullOrWhiteSpace(url)) return null;
            var doc = new XmlDocument();
            try { doc.Load(url); }
            catch (Exception e) when (e is IOException || e is XmlException || e is System.Net.WebException || e is UnauthorizedAccessException)
            {
                return null;
            }
            var ns = new XmlNamespaceManager(doc.NameTable);
            ns.AddNamespace("sparkle", SparkleNs);
            Version best = current;
            foreach (XmlElement item in doc.SelectNodes("//item"))
            {
                var node = item.SelectSingleNode("sparkle:version", ns) ?? item.SelectSingleNode("enclosure/@sparkle:version", ns);
                if (node != null && Version.TryParse(node.InnerText.Trim(), out var v) && v > best)
                {
                    best = v;
                    itemTitle = item.SelectSingleNode("title")?.InnerText ?? v.ToString();
                }
            }
            return best > current ? best.ToString() : null;
        }
    }
}
