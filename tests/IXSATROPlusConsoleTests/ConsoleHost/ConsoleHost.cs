// For the console's tests only. Usage: ConsoleHost.exe <device name> <console arguments...>
// Finds the plug-ins in its own folder, sets the named one active by its own call on the in-memory
// item (no key is made and the activation store is not touched), hands that list to the console's
// Program and runs the console's Main with the remaining arguments.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using Basler.IXSATRO.MainShellLibrary;

namespace IXSATROPlusConsoleTests.ConsoleHost
{
    static class Host
    {
        static void Main(string[] args)
        {
            string folder = AppDomain.CurrentDomain.BaseDirectory;
            Assembly console = Assembly.LoadFrom(Path.Combine(folder, "IXSATROPlusConsole.exe"));

            PluginCollection plugins = ShellPlugins.FindPlugins(Path.GetDirectoryName(folder), 1);
            plugins.GetDeviceStatus();
            PluginCollection.PluginItem plugin = plugins[args[0]];
            if (plugin == null)
            {
                Console.WriteLine("No plug-in named '{0}'.", args[0]);
                Environment.Exit(2);
            }
            plugin.PluginActive = true;

            console.GetType("IXSATROPlusConsole.Program").GetField("availablePlugins", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, plugins);
            console.EntryPoint.Invoke(null, new object[] { args.Skip(1).ToArray() });
        }
    }
}
