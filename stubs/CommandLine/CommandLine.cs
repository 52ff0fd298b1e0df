// Stand-in for the CommandLineParser 1.9 library API, which no package registry serves (only 2.x,
// whose API differs). Only what the console program calls: [Option] and [HelpOption] on an options
// object, Parser.Default.ParseArgumentsStrict and HelpText.AutoBuild. Options are "-x value",
// "-xvalue", "--Name value" or "--Name=value" (names are case-sensitive); values not bound to an
// option are ignored. A bad command line (unknown option, missing value or required option) or
// --help writes the help text to standard error and ends the process with exit code 1.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;

namespace CommandLine
{
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false)]
    public sealed class OptionAttribute : Attribute
    {
        public OptionAttribute(char shortName, string longName) { ShortName = shortName; LongName = longName; }

        public char? ShortName { get; private set; }
        public string LongName { get; private set; }
        public bool Required { get; set; }
        public string HelpText { get; set; }
    }

    /// <summary>Marks the method returning the help text; "--help" calls it.</summary>
    [AttributeUsage(AttributeTargets.Method, AllowMultiple = false)]
    public sealed class HelpOptionAttribute : Attribute
    {
        public HelpOptionAttribute() { LongName = "help"; HelpText = "Display this help screen."; }

        public string LongName { get; private set; }
        public string HelpText { get; set; }
    }

    public sealed class Parser
    {
        private const int ParserExitCode = 1;
        private static readonly Parser _default = new Parser(Console.Error);
        private readonly TextWriter _helpWriter;

        private Parser(TextWriter helpWriter) { _helpWriter = helpWriter; }

        public static Parser Default { get { return _default; } }

        /// <summary>Fills options from args; on a bad command line or --help writes the help text and
        /// calls onFail, or without one ends the process with exit code 1.</summary>
        public void ParseArgumentsStrict(string[] args, object options, Action onFail = null)
        {
            if (ParseArguments(args, options)) return;
            MethodInfo help = HelpMethod(options);
            if (_helpWriter != null)
                _helpWriter.Write(help != null ? Convert.ToString(help.Invoke(options, null)) : (string)Text.HelpText.AutoBuild(options));
            if (onFail == null) Environment.Exit(ParserExitCode);
            else onFail();
        }

        internal static MethodInfo HelpMethod(object options)
        {
            return options.GetType().GetMethods(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic)
                .FirstOrDefault(m => m.IsDefined(typeof(HelpOptionAttribute), false));
        }

        internal static IEnumerable<KeyValuePair<PropertyInfo, OptionAttribute>> Options(object options)
        {
            foreach (PropertyInfo property in options.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic))
            {
                var option = (OptionAttribute)Attribute.GetCustomAttribute(property, typeof(OptionAttribute));
                if (option != null) yield return new KeyValuePair<PropertyInfo, OptionAttribute>(property, option);
            }
        }

        private static bool ParseArguments(string[] args, object options)
        {
            var known = Options(options).ToList();
            MethodInfo help = HelpMethod(options);
            var seen = new HashSet<PropertyInfo>();
            for (int i = 0; i < args.Length; i++)
            {
                string arg = args[i];
                string value = null;
                KeyValuePair<PropertyInfo, OptionAttribute> match;
                if (arg.StartsWith("--") && arg.Length > 2)
                {
                    string name = arg.Substring(2);
                    int equals = name.IndexOf('=');
                    if (equals >= 0) { value = name.Substring(equals + 1); name = name.Substring(0, equals); }
                    if (help != null && name == "help") return false;
                    match = known.FirstOrDefault(o => o.Value.LongName == name);
                }
                else if (arg.StartsWith("-") && arg.Length > 1)
                {
                    match = known.FirstOrDefault(o => o.Value.ShortName == arg[1]);
                    if (arg.Length > 2) value = arg.Substring(2);
                }
                else
                {
                    continue; // a value bound to no option
                }
                if (match.Key == null) return false;

                Type type = match.Key.PropertyType;
                if (type == typeof(bool))
                {
                    if (value != null) return false;
                    match.Key.SetValue(options, true, null);
                }
                else
                {
                    if (value == null)
                    {
                        if (i + 1 >= args.Length || (args[i + 1].StartsWith("-") && args[i + 1].Length > 1)) return false;
                        value = args[++i];
                    }
                    try { match.Key.SetValue(options, Convert.ChangeType(value, Nullable.GetUnderlyingType(type) ?? type, System.Globalization.CultureInfo.InvariantCulture), null); }
                    catch (FormatException) { return false; }
                }
                seen.Add(match.Key);
            }
            return known.All(o => !o.Value.Required || seen.Contains(o.Key));
        }
    }
}

namespace CommandLine.Text
{
    /// <summary>Help text built from the program's title, version and copyright and the options' attributes.</summary>
    public sealed class HelpText
    {
        private readonly string _text;

        private HelpText(string text) { _text = text; }

        public static HelpText AutoBuild(object options)
        {
            Assembly program = Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly();
            var title = (AssemblyTitleAttribute)Attribute.GetCustomAttribute(program, typeof(AssemblyTitleAttribute));
            var copyright = (AssemblyCopyrightAttribute)Attribute.GetCustomAttribute(program, typeof(AssemblyCopyrightAttribute));
            var text = new StringBuilder();
            text.AppendLine((title != null && title.Title.Length > 0 ? title.Title : program.GetName().Name) + " " + program.GetName().Version);
            if (copyright != null && copyright.Copyright.Length > 0) text.AppendLine(copyright.Copyright);
            text.AppendLine();

            var rows = new List<KeyValuePair<string, string>>();
            foreach (var option in Parser.Options(options))
            {
                OptionAttribute a = option.Value;
                string names = a.ShortName.HasValue ? "-" + a.ShortName + (a.LongName != null ? ", --" + a.LongName : "") : "--" + a.LongName;
                rows.Add(new KeyValuePair<string, string>(names, (a.Required ? "Required. " : "") + a.HelpText));
            }
            MethodInfo help = Parser.HelpMethod(options);
            if (help != null)
            {
                var a = (HelpOptionAttribute)Attribute.GetCustomAttribute(help, typeof(HelpOptionAttribute));
                rows.Add(new KeyValuePair<string, string>("--" + a.LongName, a.HelpText));
            }
            int width = rows.Count == 0 ? 0 : rows.Max(r => r.Key.Length);
            foreach (var row in rows)
            {
                text.AppendLine("  " + row.Key.PadRight(width) + "    " + row.Value);
                text.AppendLine();
            }
            return new HelpText(text.ToString());
        }

        public override string ToString() { return _text; }

        public static implicit operator string(HelpText helpText) { return helpText == null ? null : helpText._text; }
    }
}
