// Stand-in for the TracerX logging library, which no package registry serves. Only the members
// the suite calls: named loggers with levels inherited from their parents, call tracing, and a
// plain text log file (instead of TracerX's binary format) that the viewer control shows.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.Xml;

namespace Basler.TracerX
{
    /// <summary>Levels from least to most detailed; Inherited takes the parent logger's level.</summary>
    public enum TraceLevel { Inherited = 0, Off, Fatal, Error, Warn, Info, Debug, Verbose, Detail }

    public class Logger
    {
        private static readonly Dictionary<string, Logger> _loggers = new Dictionary<string, Logger>(StringComparer.Ordinal);
        private static readonly Logger _root = new Logger("Root") { BinaryFileTraceLevel = TraceLevel.Info };
        private static readonly Logger _standardData = GetLogger("StandardData");

        [ThreadStatic] private static Stack<Logger> _callStack;

        private Logger(string name) { Name = name; }

        public string Name { get; private set; }
        public TraceLevel BinaryFileTraceLevel { get; set; }

        public static Logger Root { get { return _root; } }
        public static Logger StandardData { get { return _standardData; } }
        public static BinaryFile DefaultBinaryFile { get { return BinaryFile.Default; } }
        public BinaryFile BinaryFile { get { return BinaryFile.Default; } }

        /// <summary>The logger of the innermost open call on this thread, else Root.</summary>
        public static Logger Current
        {
            get { return _callStack != null && _callStack.Count > 0 ? _callStack.Peek() : _root; }
        }

        public static Logger GetLogger(Type type) { return GetLogger(type.FullName); }

        public static Logger GetLogger(string name)
        {
            if (string.IsNullOrEmpty(name) || name == "Root") return _root;
            lock (_loggers)
            {
                Logger found;
                if (!_loggers.TryGetValue(name, out found))
                {
                    found = new Logger(name);
                    _loggers.Add(name, found);
                }
                return found;
            }
        }

        /// <summary>The level in force: this logger's own, else the nearest dotted-name parent's, else Root's.</summary>
        private TraceLevel EffectiveLevel
        {
            get
            {
                if (BinaryFileTraceLevel != TraceLevel.Inherited) return BinaryFileTraceLevel;
                string name = Name;
                int dot;
                while ((dot = name.LastIndexOf('.')) > 0)
                {
                    name = name.Substring(0, dot);
                    Logger parent;
                    lock (_loggers) _loggers.TryGetValue(name, out parent);
                    if (parent != null && parent.BinaryFileTraceLevel != TraceLevel.Inherited) return parent.BinaryFileTraceLevel;
                }
                return _root.BinaryFileTraceLevel;
            }
        }

        private bool IsOn(TraceLevel level) { return level <= EffectiveLevel; }

        private void Write(TraceLevel level, string message)
        {
            if (IsOn(level)) BinaryFile.Default.WriteLine(level, Name, message);
        }

        private void WriteArgs(TraceLevel level, object[] args)
        {
            if (!IsOn(level) || args == null) return;
            var sb = new StringBuilder();
            foreach (object arg in args) sb.Append(arg);
            BinaryFile.Default.WriteLine(level, Name, sb.ToString());
        }

        private void WriteFormat(TraceLevel level, string format, object[] args)
        {
            if (IsOn(level)) BinaryFile.Default.WriteLine(level, Name, string.Format(format, args));
        }

        public void Error(params object[] args) { WriteArgs(TraceLevel.Error, args); }
        public void Warn(params object[] args) { WriteArgs(TraceLevel.Warn, args); }
        public void Info(params object[] args) { WriteArgs(TraceLevel.Info, args); }
        public void Debug(params object[] args) { WriteArgs(TraceLevel.Debug, args); }
        public void Verbose(params object[] args) { WriteArgs(TraceLevel.Verbose, args); }

        public void ErrorFormat(string format, params object[] args) { WriteFormat(TraceLevel.Error, format, args); }
        public void WarnFormat(string format, params object[] args) { WriteFormat(TraceLevel.Warn, format, args); }
        public void InfoFormat(string format, params object[] args) { WriteFormat(TraceLevel.Info, format, args); }
        public void DebugFormat(string format, params object[] args) { WriteFormat(TraceLevel.Debug, format, args); }
        public void VerboseFormat(string format, params object[] args) { WriteFormat(TraceLevel.Verbose, format, args); }

        public IDisposable InfoCall() { return Call(TraceLevel.Info, CallerName()); }
        public IDisposable InfoCall(string name) { return Call(TraceLevel.Info, name); }
        public IDisposable DebugCall() { return Call(TraceLevel.Debug, CallerName()); }
        public IDisposable DebugCall(string name) { return Call(TraceLevel.Debug, name); }
        public IDisposable VerboseCall() { return Call(TraceLevel.Verbose, CallerName()); }
        public IDisposable VerboseCall(string name) { return Call(TraceLevel.Verbose, name); }

        private static string CallerName()
        {
            var method = new StackFrame(2, false).GetMethod();
            return method == null ? "?" : method.DeclaringType == null ? method.Name : method.DeclaringType.Name + "." + method.Name;
        }

        /// <summary>Logs entry now and exit when disposed; while open this logger is Logger.Current.</summary>
        private IDisposable Call(TraceLevel level, string name)
        {
            Write(level, "{" + name + ": entered");
            if (_callStack == null) _callStack = new Stack<Logger>();
            _callStack.Push(this);
            return new CallEnd(this, level, name);
        }

        private sealed class CallEnd : IDisposable
        {
            private Logger _logger; private readonly TraceLevel _level; private readonly string _name;
            public CallEnd(Logger logger, TraceLevel level, string name) { _logger = logger; _level = level; _name = name; }
            public void Dispose()
            {
                if (_logger == null) return;
                if (_callStack != null && _callStack.Count > 0) _callStack.Pop();
                _logger.Write(_level, "}" + _name + ": exiting");
                _logger = null;
            }
        }

        /// <summary>Reads a config file of the form
        /// &lt;TracerX&gt;&lt;BinaryFile&gt;&lt;Directory value="..."/&gt;&lt;/BinaryFile&gt;
        /// &lt;Logger name="Root"&gt;&lt;BinaryFileTraceLevel value="Info"/&gt;&lt;/Logger&gt;&lt;/TracerX&gt;.</summary>
        public static class Xml
        {
            public static bool Configure(string configFile)
            {
                if (!File.Exists(configFile)) return false;
                var doc = new XmlDocument();
                doc.Load(configFile);
                var dir = doc.SelectSingleNode("//BinaryFile/Directory/@value");
                if (dir != null) DefaultBinaryFile.Directory = Environment.ExpandEnvironmentVariables(dir.Value);
                foreach (XmlElement el in doc.SelectNodes("//Logger[@name]"))
                {
                    var level = el.SelectSingleNode("BinaryFileTraceLevel/@value");
                    if (level != null)
                        GetLogger(el.GetAttribute("name")).BinaryFileTraceLevel = (TraceLevel)Enum.Parse(typeof(TraceLevel), level.Value, true);
                }
                return true;
            }
        }
    }

    /// <summary>The log file: "Name.tx1" in Directory, written as text lines once opened.
    /// Circular logging keeps the lines written before it started and, when the file would pass
    /// MaxSizeMb, drops the oldest lines written after that point.</summary>
    public class BinaryFile
    {
        internal static readonly BinaryFile Default = new BinaryFile();
        private readonly object _lock = new object();
        private readonly List<string> _head = new List<string>();
        private readonly LinkedList<string> _tail = new LinkedList<string>();
        private long _size;
        private DateTime _openedAt;

        private BinaryFile()
        {
            Name = Path.GetFileNameWithoutExtension(AppDomain.CurrentDomain.FriendlyName) + "_Log";
            Directory = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Basler Electric"), "LogFiles");
            MaxSizeMb = 10;
        }

        public string Name { get; set; }
        public string Directory { get; set; }
        public uint MaxSizeMb { get; set; }
        public uint CircularStartSizeKb { get; set; }
        public uint CircularStartDelaySeconds { get; set; }
        public bool IsOpen { get; private set; }
        public bool CircularStarted { get; private set; }
        public string FullPath { get { return Path.Combine(Directory, Name + ".tx1"); } }

        public void Open()
        {
            lock (_lock)
            {
                if (IsOpen) return;
                System.IO.Directory.CreateDirectory(Directory);
                File.WriteAllText(FullPath, string.Empty);
                _head.Clear(); _tail.Clear(); _size = 0;
                _openedAt = DateTime.Now;
                CircularStarted = false;
                IsOpen = true;
            }
        }

        public void StartCircularLogging()
        {
            lock (_lock) CircularStarted = IsOpen;
        }

        internal void WriteLine(TraceLevel level, string logger, string message)
        {
            string line = string.Format("{0:yyyy-MM-dd HH:mm:ss.fff} [{1}] {2,-7} {3} - {4}{5}", DateTime.Now,
                Thread.CurrentThread.ManagedThreadId, level, logger, message, Environment.NewLine);
            lock (_lock)
            {
                if (!IsOpen) return;
                if (!CircularStarted && CircularStartSizeKb > 0 && _size >= CircularStartSizeKb * 1024L
                    && (DateTime.Now - _openedAt).TotalSeconds >= CircularStartDelaySeconds)
                    CircularStarted = true;
                long max = MaxSizeMb * 1024L * 1024L;
                if (!CircularStarted)
                {
                    if (max > 0 && _size + line.Length > max) return; // full, as the library stops writing
                    _head.Add(line);
                    _size += line.Length;
                    File.AppendAllText(FullPath, line);
                    return;
                }
                _tail.AddLast(line);
                _size += line.Length;
                if (max > 0 && _size > max)
                {
                    // Trim to three quarters of the limit, so the file is rewritten only now and then.
                    while (_size > max - max / 4 && _tail.Count > 1)
                    {
                        _size -= _tail.First.Value.Length;
                        _tail.RemoveFirst();
                    }
                    var sb = new StringBuilder();
                    foreach (string l in _head) sb.Append(l);
                    foreach (string l in _tail) sb.Append(l);
                    File.WriteAllText(FullPath, sb.ToString());
                }
                else
                {
                    File.AppendAllText(FullPath, line);
                }
            }
        }
    }

    /// <summary>Shows a log file's text, read-only.</summary>
    public class TracerXViewerControl : UserControl
    {
        private readonly TextBox _text = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, Font = new System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9f) };

        public TracerXViewerControl() { Controls.Add(_text); }
        public TracerXViewerControl(string logName) : this() { Name = logName; }

        public void LoadFile(string file)
        {
            if (!File.Exists(file)) { _text.Text = "No log file: " + file; return; }
            using (var stream = new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var reader = new StreamReader(stream))
                _text.Text = reader.ReadToEnd();
        }
    }
}
