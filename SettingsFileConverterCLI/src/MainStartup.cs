/*
 * Command-line entry point that takes a source path and a destination path, passes them to
 * DataFileConverter.ConvertDataFile, and turns its boolean result into the process exit code. Any
 * other argument count prints usage and exits with 1.
 */
using System;
using SettingsFileConverter;

namespace SettingsFileConverter_CLI
{
    internal static class MainStartup
    {
        [STAThread]
        public static void Main(string[] args)
        {
            string ConvertFile;
            string NewFile;
            DataFileConverter ConverterObj;

            // Exactly two arguments are required, so none, one or three all fall through to the
            // usage guide.
            if (args.Length != 2)
            {
                //Print the usage guide
                PrintUsageGuide();
                //Quit the program with an appropriate exit code.
                Environment.Exit(1);
            }
            else
            {
                //begin the conversions.
                ConvertFile = args[0];
                NewFile = args[1];
                ConverterObj = new DataFileConverter();
                // The third argument is always false here, and only the returned boolean decides
                // the exit code.
                if (ConverterObj.ConvertDataFile(ConvertFile, NewFile, false))
                {
                    //set errorlevel 0
                    Environment.Exit(0);
                }
                else
                {
                    //set errorlevel 1
                    Environment.Exit(1);
                }
            }
        }

        private static void PrintUsageGuide()
        {
            // WriteLine appends its own line break after this one, so the usage text starts after
            // blank lines.
            Console.WriteLine("\r\n");
            Console.WriteLine("Usage   : SettingsFileConverter.com (File To Convert) (Convert File)");
            Console.WriteLine("Example : SettingsFileConverter.com oldfile.bst newfile.bstx");
        }
    }
}
