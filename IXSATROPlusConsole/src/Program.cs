/*
 * Exports a device settings file to CSV from the command line. Main validates the parsed options,
 * finds the output path, loads the device plugins unless the static list is already set, and opens
 * the settings file. The file's device name picks the plugin, which builds a domain that is
 * started with the file and asked to export. The process exits with 0 only when the export
 * succeeds, and with 1 in every other case.
 */
using Basler.IXSATRO.DataLibrary;
using Basler.IXSATRO.MainLibrary;
using Basler.IXSATRO.MainShellLibrary;
using IXSATROPlusConsole;
using CommandLine;
using CommandLine.Text;
using System;
using System.IO;

namespace IXSATROPlusConsole
{
	class Program
	{
		private static PluginCollection availablePlugins;

		static void Main(string[] args)
		{
			Options options = new Options();
			Parser.Default.ParseArgumentsStrict(args, options);

			// Verify the input file exists
			string inputFile = options.InputFile;
			string outputFile = options.OutputFile;
			string filePassword = options.FilePassword;

			if (!File.Exists(inputFile))
			{
				Console.WriteLine();
				Console.WriteLine("The input file '{0}' does not exist.", inputFile);
				Environment.Exit(1);
			}

			// Determine the output file name
			if (outputFile == null)
			{
				// With no output given, the input name is reused with a .csv extension, so
				// "C:\data\a.set" becomes "C:\data\a.csv"; a bare "a.set" has an empty directory
				// and gives "a.csv".
				string path = Path.GetDirectoryName(inputFile);
				string fileName = Path.GetFileNameWithoutExtension(inputFile);
				fileName += ".csv";

				outputFile = Path.Combine(path, fileName);
			}
			else
			{
				try
				{
					string path = Path.GetDirectoryName(outputFile);
					// An empty directory means a bare file name in the current directory, which is
					// accepted.
					if (path != string.Empty && !Directory.Exists(path))
					{
						Console.WriteLine();
						Console.WriteLine("The output path '{0}' does not exist.", path);
						Environment.Exit(1);
					}
					// Built only so that an invalid name throws here and is reported by the catch
					// below.
					FileInfo temp = new FileInfo(outputFile);
				}
				catch (Exception)
				{
					Console.WriteLine();
					Console.WriteLine("The output file '{0}' is not a valid file name.", outputFile);
					Environment.Exit(1);
				}
			}

			// Find all plugins

			// A host in this process (the tests) may hand in the plug-in list with its in-memory items as it set them.
			if (availablePlugins == null)
			{
				availablePlugins = ShellPlugins.FindPlugins(Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory), 1);
				// Called only when the plugins were found here; a list handed in is used as given.
				availablePlugins.GetDeviceStatus();
			}

			// Open the input file
			DataFile dataFile = new DataFile();
			if (dataFile.OpenDataFile(inputFile, DataFileInfo.DataFileDataType.Settings, "+EMPTY-", "", filePassword))
			{
				// Determine which plugin to use
				string deviceID = dataFile.SettingsFileData.SettingsFileInfo.DeviceName;
				PluginCollection.PluginItem plugin = availablePlugins[deviceID];

				if (plugin.PluginActive)
				{
					BaseDomain domain = ((BaseStartup)ShellPlugins.CreateInstance(plugin, ShellPlugins.PluginType.Device)).CreateDomain();
					bool success = false;

					// These flags are set before BaseStartup so that the domain starts without
					// edit, test or prompt behaviour.
					domain.ProgramData.InEditMode = false;
					domain.ProgramData.InTestMode = false;
					domain.ProgramData.DisplayBetaString = false;
					domain.ShowInformationPrompts = false;
					domain.BaseStartup(dataFile, ref success);

					bool exported = false;
					// Export is tried only after a successful startup; otherwise exported stays
					// false and the error path runs.
					if (success)
						exported = domain.ExportToFileCommand(outputFile, true);

					// The domain is destroyed whether or not the export worked, because every
					// branch after it exits the process.
					domain.Destroy();

					if (exported)
					{
						Console.WriteLine();
						Console.WriteLine("The settings were exported to '{0}'.", outputFile);
						Environment.Exit(0);
					}
					else
					{
						Console.WriteLine();
						Console.WriteLine("There was a problem exporting the Settings!");
						Environment.Exit(1);
					}
				}
				else
				{
					Console.WriteLine();
					Console.WriteLine("The '{0}' device plugin has not been activated.", deviceID);
					Environment.Exit(1);
				}
			}
			else
			{
				Console.WriteLine();
				Console.WriteLine("Error opening the input file.");
				Console.WriteLine("Error Type: {0}", dataFile.ErrorType);
				Console.WriteLine("Error Message: {0}", dataFile.ErrorMessage);
				Environment.Exit(1);
			}
		}
	}

	/// <summary>
	/// Only the input file is required; an omitted OutputFile stays null, which makes Main use the
	/// default name.
	/// </summary>
	sealed class Options
	{
		[Option('i', "InputFile", Required = true, HelpText = "Settings file to be exported as CSV file")]
		public string InputFile { get; set; }

		[Option('o', "OutputFile", HelpText = "File name for the output CSV file.")]
		public string OutputFile { get; set; }

		[Option('p', "Password", HelpText = "Password for the input settings file.")]
		public string FilePassword { get; set; }

		[HelpOption]
		public string GetUsage()
		{
			return HelpText.AutoBuild(this);
		}
	}
}
