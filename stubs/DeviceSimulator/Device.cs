// Stand-in for a device of the suite: the state a device keeps (its settings by 32-bit key, the
// keys with a special role, the logins, the error codes) and the answer to each request of the
// packet protocol. Device access over the network is in Server.cs and Discovery.cs.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace DeviceSimulator
{
    /// <summary>A key-value pair of the packet protocol: u16 length (itself, key, value), u32 key, value.</summary>
    public sealed class Pair
    {
        public uint Key;
        public byte[] Value;
        public Pair(uint key, byte[] value) { Key = key; Value = value ?? new byte[0]; }
    }

    /// <summary>One error entry of an error reply: the code and the key it concerns.</summary>
    public sealed class ErrorEntry
    {
        public int Code;
        public uint Key;
        public ErrorEntry(int code, uint key) { Code = code; Key = key; }
    }

    /// <summary>The answer to one request: pairs, or error entries.</summary>
    public sealed class Reply
    {
        public readonly List<Pair> Pairs = new List<Pair>();
        public readonly List<ErrorEntry> Errors = new List<ErrorEntry>();
    }

    /// <summary>What a connection has been granted: its access level after logins.</summary>
    public sealed class Session
    {
        public int AccessLevel;
    }

    public sealed class Device
    {
        public const ushort Read = 1, Edit = 2, MeterHi = 3, MeterHiMed = 4, MeterHiLow = 5, ProtoEcho = 6, ModelName = 7;

        /// <summary>Error names the suite reacts to, with the codes this device sends for them.</summary>
        public readonly Dictionary<string, int> ErrorCodes = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase)
        {
            { "ACCESS ERROR", 1 }, { "OUT OF RANGE", 2 }, { "LOGIN FAILED", 3 }, { "INVALID KEY", 4 },
            { "SAVING IN PROGRESS", 5 }, { "OPERATION NOT PERMITTED", 6 }, { "OTHER RESTRICTED USER ONLINE", 7 },
        };

        /// <summary>Keys with a role: Login, Logout, PortAccess, PortConnection, Save, Activate, the self-tune's, the
        /// registered binary points' (UsbSetBinaryPointMap, BinaryPoints, AllBitsBitmap: RegisteredPointStates), the
        /// registered metering's (EthernetAddHigh, EthernetAddMed, EthernetAddLow, EthernetClear: Registered) and the
        /// real-time monitor's ReadBuffer (MonitorRead).</summary>
        public readonly Dictionary<string, uint> RoleKeys = new Dictionary<string, uint>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Login strings as the suite sends them (e.g. "user|password") and the level each grants.</summary>
        public readonly Dictionary<string, int> Logins = new Dictionary<string, int>(StringComparer.Ordinal);

        /// <summary>Keys whose values are files: the pairs of one request are joined.</summary>
        public readonly HashSet<uint> FileKeys = new HashSet<uint>();

        /// <summary>Keys returned by the metering punts, with values that change on every punt.</summary>
        public readonly List<uint> MeterKeys = new List<uint>();

        /// <summary>Keys returned by the metering punts with their kept values (settings the device meters, e.g. its setpoints).</summary>
        public readonly List<uint> MeterSettings = new List<uint>();

        /// <summary>Commands' effects (Program.cs): key -> "VALUE:POINT,..." (bits of the AllBitsBitmap field) or
        /// "SETPOINT:STEP" (raise on 1, lower on 2).</summary>
        public readonly Dictionary<uint, string> CommandBits = new Dictionary<uint, string>(), RaiseLower = new Dictionary<uint, string>();

        /// <summary>
        /// Registered metering: the keys written to the EthernetAddHigh, EthernetAddMed and EthernetAddLow keys (text,
        /// eight hex digits a key), added to what they hold until a write to EthernetClear; the high rate punt returns
        /// the high ones, the others the high ones and their own, each with its kept value.
        /// </summary>
        public readonly Dictionary<string, List<uint>> Registered = new Dictionary<string, List<uint>>
        {
            { "EthernetAddHigh", new List<uint>() }, { "EthernetAddMed", new List<uint>() }, { "EthernetAddLow", new List<uint>() },
        };
        /// <summary>Keys whose write empties a log (reset key -> log key) or takes the written event's rows out of it.</summary>
        public readonly Dictionary<uint, uint> LogResets = new Dictionary<uint, uint>(), LogRemoves = new Dictionary<uint, uint>();
        /// <summary>Command keys and their effects (--command): each TARGET:HEX sets TARGET to HEX, each TARGET:^HEX flips those bits.</summary>
        public readonly Dictionary<uint, string[]> Commands = new Dictionary<uint, string[]>();

        public string Model = "DEVICE";

        /// <summary>
        /// Whether the model name request is answered with Model. The shell activates an inactive plug-in
        /// on a connection to a device that reports that plug-in's model, so this stand-in refuses the
        /// request (as an operation not permitted) unless a test's own in-process call sets this; no
        /// command-line option does.
        /// </summary>
        public bool AnswersModelName;
        public int InitialAccessLevel;
        public int WriteAccessLevel = 1;
        public int SaveCount, ActivateCount, MeterPunts;

        /// <summary>The key whose read names the certificate pages (the transport's Comm.SECURITY_KEYS_KEY).</summary>
        public const uint SecurityKeysKey = 0x80010040;
        private static readonly string[] CertTypes = { "None", "PKI_PCKS12", "PKI_PCKS12_CERTIFICATE", "PKI_X509_CERTIFICATE" };
        /// <summary>The certificate type (IConnection.CertType's name) and pages: private key, certificate, trusted ones.</summary>
        public string CertType = "PKI_PCKS12";
        public uint[] CertPages = { 0x80010041, 0x80010042, 0x80010043, 0x80010044 };
        /// <summary>
        /// The self-tune: a run starts when FindSystemLoopGain (6) is written to the SelfTuneMode key; each read of the
        /// VtDataStream or VrDataStream key takes that stream's next 120 samples (hex IEEE 754 big-endian singles): three
        /// reads of a steady 1.0, then StepResponse (2): 480 samples of 1.0, then SelfTuneStepOffset samples of a step to
        /// 1.1 (Vr) and of the first-order response to it with a time constant of 240 samples (Vt); then the mode goes
        /// back to InitializeParameters (0), which ends the run. Its KgEstimate is SelfTuneKg, its StepOffsetFromEnd
        /// SelfTuneStepOffset, and its VrefForStep (the reference the step goes to) 1.2.
        /// </summary>
        public string SelfTuneKg = "0.5";
        public int SelfTuneStepOffset = 480;
        private int[] _tuneRead;

        /// <summary>
        /// The system test (SystemTest), which Frequency and Time Response start by writing the TestMode key: mode 3
        /// measures the response at TestFrequency of a first-order lag with its corner at TestCornerFreq
        /// (--test-corner-freq, 1 Hz): the gain 1/sqrt(1+(f/fc)^2) to FreqRespCalMag1..10, the phase -atan(f/fc) in
        /// degrees to FreqRespCalPhase1..10, and sets FreqRespCalMagAndPhaseReady; mode 2 applies the test signal to
        /// what the monitor samples (TimeResponseSignal); another mode (0) ends the test and clears the ready flag.
        /// </summary>
        public double TestCornerFreq = 1.0;
        private DateTime? _timeResponseStart;

        /// <summary>
        /// The real-time monitor (MonitorRead): the keys the suite writes each graph's channel to, in graph order (from
        /// the database's ParameterSelection settings unless --monitor-selection names them), the meter key a channel
        /// follows (--monitor-channel CHANNEL=KEY), and the samples of each graph a read takes (--monitor-samples, 24).
        /// </summary>
        public readonly List<uint> MonitorSelectionKeys = new List<uint>();
        public readonly Dictionary<int, uint> MonitorChannels = new Dictionary<int, uint>();
        public int MonitorSamples = 24;
        private long _monitorSample;

        private readonly Dictionary<uint, byte[]> _values = new Dictionary<uint, byte[]>();
        private readonly object _lock = new object();

        /// <summary>
        /// Curve transfers, by the setting names of the database (LoadDatabase): a curve's number written to its group's
        /// start-input key (TableCurve.StartInput, ThermalCurve.StartInput, TableCurve.InputCurve) chooses it, and the
        /// values then written to each of the group's point keys (element attribute CurvePoint) replace, in order, what
        /// that curve kept for the key; after a number is written to the start-output key (StartOutput, OutputCurve) the reads of each point key
        /// give that curve's values in the order written. A table curve never sent gives the database's default of that curve
        /// (LoadDatabase); any other, or one read past its end, reads as any key.
        /// </summary>
        private readonly Dictionary<uint, string> _curveInputs = new Dictionary<uint, string>(), _curveOutputs = new Dictionary<uint, string>(), _curvePoints = new Dictionary<uint, string>();
        private readonly Dictionary<string, long> _curveIn = new Dictionary<string, long>(), _curveOut = new Dictionary<string, long>();
        private readonly Dictionary<string, List<byte[]>> _curveValues = new Dictionary<string, List<byte[]>>();
        private readonly Dictionary<uint, int> _curveWrites = new Dictionary<uint, int>(), _curveReads = new Dictionary<uint, int>();

        /// <summary>
        /// Grid settings (--grid BPI,STATE,QUEUEBPI,QUEUESTATE: a column of an alarm or target list): a state written to
        /// STATE after a binary point written to BPI is kept for that point; the points written to QUEUEBPI are queued
        /// (0 empties the queue), and the reads of QUEUESTATE give their kept states in that order (a point never set
        /// reads as QUEUESTATE itself).
        /// </summary>
        public readonly List<uint[]> Grids = new List<uint[]>();
        private readonly Dictionary<string, byte[]> _gridStates = new Dictionary<string, byte[]>();
        private readonly Dictionary<uint, long> _gridPoints = new Dictionary<uint, long>();
        private readonly Dictionary<uint, List<long>> _gridQueues = new Dictionary<uint, List<long>>();

        public byte[] GetValue(uint key) { lock (_lock) { byte[] v; return _values.TryGetValue(key, out v) ? v : null; } }
        public void SetValue(uint key, byte[] value) { lock (_lock) { _values[key] = value; } }

        private bool Is(string role, uint key) { uint k; return RoleKeys.TryGetValue(role, out k) && k == key; }

        private int Code(string name) { int c; return ErrorCodes.TryGetValue(name, out c) ? c : ErrorCodes["OPERATION NOT PERMITTED"]; }

        /// <summary>Answers a complete request (all its packets' pairs joined).</summary>
        public Reply Handle(ushort command, List<Pair> pairs, Session session)
        {
            var reply = new Reply();
            switch (command)
            {
                case ModelName:
                    if (!AnswersModelName) goto default;
                    reply.Pairs.Add(new Pair(0, Encoding.ASCII.GetBytes(Model)));
                    break;
                case Read:
                    foreach (var pair in pairs)
                    {
                        byte[] value = Is("PortAccess", pair.Key) ? new[] { (byte)session.AccessLevel }
                            : Is("BinaryPoints", pair.Key) ? RegisteredPointStates() ?? GetValue(pair.Key)
                            : Is("ReadBuffer", pair.Key) ? MonitorRead() : CurveRead(pair.Key) ?? GridRead(pair.Key) ?? SelfTuneRead(pair.Key);
                        if (value == null) reply.Errors.Add(new ErrorEntry(Code("INVALID KEY"), pair.Key));
                        else reply.Pairs.Add(new Pair(pair.Key, value));
                    }
                    break;
                case Edit:
                    EditKeys(pairs, session, reply);
                    break;
                case MeterHi:
                case MeterHiMed:
                case MeterHiLow:
                    MeterPunts++;
                    for (int i = 0; i < MeterKeys.Count; i++)
                        reply.Pairs.Add(new Pair(MeterKeys[i], Single(MeterWave(i, MeterPunts))));
                    foreach (uint key in MeterSettings)
                        if (GetValue(key) != null) reply.Pairs.Add(new Pair(key, GetValue(key)));
                    string rate = command == MeterHiMed ? "EthernetAddMed" : command == MeterHiLow ? "EthernetAddLow" : null;
                    lock (Registered)
                        foreach (uint key in Registered["EthernetAddHigh"].Concat(rate == null ? new List<uint>() : Registered[rate]))
                            if (GetValue(key) != null && !MeterKeys.Contains(key) && !MeterSettings.Contains(key)) reply.Pairs.Add(new Pair(key, GetValue(key)));
                    byte[] states = RegisteredPointStates();
                    if (states != null && RoleKeys.ContainsKey("BinaryPoints")) reply.Pairs.Add(new Pair(RoleKeys["BinaryPoints"], states));
                    break;
                case ProtoEcho:
                    reply.Pairs.AddRange(pairs);
                    break;
                default:
                    reply.Errors.Add(new ErrorEntry(Code("OPERATION NOT PERMITTED"), 0));
                    break;
            }
            return reply;
        }

        private void EditKeys(List<Pair> pairs, Session session, Reply reply)
        {
            // Pairs of a file key that came in several pieces are joined first.
            var edits = new List<Pair>();
            foreach (var pair in pairs)
            {
                Pair last = edits.LastOrDefault(p => p.Key == pair.Key);
                if (last != null && FileKeys.Contains(pair.Key)) last.Value = last.Value.Concat(pair.Value).ToArray();
                else edits.Add(new Pair(pair.Key, pair.Value));
            }

            foreach (var pair in edits)
            {
                string text = Encoding.ASCII.GetString(pair.Value).TrimEnd('\0');
                if (Is("Login", pair.Key))
                {
                    int level;
                    if (Logins.TryGetValue(text, out level)) session.AccessLevel = level;
                    else reply.Errors.Add(new ErrorEntry(Code("LOGIN FAILED"), pair.Key));
                }
                else if (Is("Logout", pair.Key)) session.AccessLevel = InitialAccessLevel;
                else if (Is("PortConnection", pair.Key)) SetValue(pair.Key, pair.Value);
                else if (session.AccessLevel < WriteAccessLevel) reply.Errors.Add(new ErrorEntry(Code("ACCESS ERROR"), pair.Key));
                else
                {
                    // One zero byte written to a certificate page clears it.
                    bool clear = Array.IndexOf(CertPages, pair.Key) >= 0 && pair.Value.Length == 1 && pair.Value[0] == 0;
                    SetValue(pair.Key, clear ? new byte[0] : pair.Value);
                    if (Is("SelfTuneMode", pair.Key)) _tuneRead = pair.Value.LastOrDefault() == 6 ? new int[2] : null;
                    lock (Registered)
                    {
                        foreach (var list in Registered)
                            if (Is(list.Key, pair.Key))
                                for (int i = 0; i + 8 <= text.Length; i += 8)
                                {
                                    uint key = uint.Parse(text.Substring(i, 8), NumberStyles.HexNumber);
                                    if (!list.Value.Contains(key)) list.Value.Add(key);
                                }
                        if (Is("EthernetClear", pair.Key)) foreach (var list in Registered.Values) list.Clear();
                    }
                    if (Is("TestMode", pair.Key)) SystemTest(pair.Value.LastOrDefault());
                    if (Is("Save", pair.Key)) SaveCount++;
                    long number = pair.Value.Aggregate(0L, (n, b) => n << 8 | b);
                    CurveEdit(pair, number);
                    GridEdit(pair, number);
                    PlayCommand(pair.Key, number);
                    if (LogResets.ContainsKey(pair.Key) || LogRemoves.ContainsKey(pair.Key)) EditLog(pair);
                    if (Is("Activate", pair.Key)) ActivateCount++;
                    string[] effects;
                    if (Commands.TryGetValue(pair.Key, out effects)) foreach (string effect in effects) Command(effect);
                }
            }
        }

        /// <summary>A write to a curve transfer's start-input, start-output or point key (_curveInputs).</summary>
        private void CurveEdit(Pair pair, long number)
        {
            string group;
            lock (_curveValues)
                if (_curveInputs.TryGetValue(pair.Key, out group) || _curveOutputs.TryGetValue(pair.Key, out group))
                {
                    bool input = _curveInputs.ContainsKey(pair.Key);
                    (input ? _curveIn : _curveOut)[group] = number;
                    foreach (var point in _curvePoints.Where(p => p.Value == group)) (input ? _curveWrites : _curveReads)[point.Key] = 0;
                }
                else if (_curvePoints.TryGetValue(pair.Key, out group) && _curveWrites.ContainsKey(pair.Key))
                {
                    string name = _curveIn[group] + ":" + pair.Key;
                    if (_curveWrites[pair.Key]++ == 0) _curveValues[name] = new List<byte[]>();
                    _curveValues[name].Add(pair.Value);
                }
        }

        /// <summary>The next value of the curve chosen by the start-output key at this point key, or null.</summary>
        private byte[] CurveRead(uint key)
        {
            string group;
            long number;
            List<byte[]> values;
            lock (_curveValues)
            {
                if (!_curvePoints.TryGetValue(key, out group) || !_curveOut.TryGetValue(group, out number)
                    || !_curveValues.TryGetValue(number + ":" + key, out values)) return null;
                int i = _curveReads[key]++;
                return i < values.Count ? values[i] : null;
            }
        }

        /// <summary>A write to a grid's binary point, state or queue key (Grids).</summary>
        private void GridEdit(Pair pair, long number)
        {
            lock (_gridStates)
                foreach (uint[] grid in Grids)
                    if (pair.Key == grid[0]) _gridPoints[grid[0]] = number;
                    else if (pair.Key == grid[1] && _gridPoints.ContainsKey(grid[0])) _gridStates[grid[1] + ":" + _gridPoints[grid[0]]] = pair.Value;
                    else if (pair.Key == grid[2])
                    {
                        if (number == 0 || !_gridQueues.ContainsKey(grid[2])) _gridQueues[grid[2]] = new List<long>();
                        if (number != 0) _gridQueues[grid[2]].Add(number);
                    }
        }

        /// <summary>The kept state of the next queued binary point at a grid's queue state key, or null.</summary>
        private byte[] GridRead(uint key)
        {
            List<long> queue;
            byte[] state;
            lock (_gridStates)
                foreach (uint[] grid in Grids)
                    if (key == grid[3] && _gridQueues.TryGetValue(grid[2], out queue) && queue.Count > 0)
                    {
                        long point = queue[0];
                        queue.RemoveAt(0);
                        return _gridStates.TryGetValue(grid[1] + ":" + point, out state) ? state : GetValue(key);
                    }
            return null;
        }

        /// <summary>A command's effect: the AllBitsBitmap points it sets or clears, the setpoint it raises or lowers.</summary>
        private void PlayCommand(uint key, long value)
        {
            string effect;
            uint field;
            if (CommandBits.TryGetValue(key, out effect) && RoleKeys.TryGetValue("AllBitsBitmap", out field))
                foreach (string[] vp in effect.Split(',').Select(e => e.Split(':')))
                {
                    // A point marked + is only set, one marked - only cleared, by a write of its value (a tag, an untag).
                    bool match = long.Parse(vp[0]) == value, only = vp[1][0] == '+' || vp[1][0] == '-';
                    if (only && !match) continue;
                    int point = int.Parse(vp[1].TrimStart('+', '-'));
                    byte[] bits = GetValue(field) ?? new byte[0];
                    if (bits.Length <= point / 8) Array.Resize(ref bits, point / 8 + 1);
                    bits[point / 8] = (byte)(match && vp[1][0] != '-' ? bits[point / 8] | 1 << point % 8 : bits[point / 8] & ~(1 << point % 8));
                    SetValue(field, bits);
                }
            if (RaiseLower.TryGetValue(key, out effect) && (value == 1 || value == 2))
            {
                string[] sp = effect.Split(':');
                uint setpoint = uint.Parse(sp[0]);
                float step = float.Parse(sp[1], CultureInfo.InvariantCulture) * (value == 1 ? 1 : -1);
                SetValue(setpoint, Single(ToSingle(GetValue(setpoint) ?? new byte[4]) + step));
            }
        }

        /// <summary>
        /// A log's reset (its rows after the header go) or one event's removal (the rows whose first field is the
        /// written number, a big-endian unsigned value, go).
        /// </summary>
        private void EditLog(Pair pair)
        {
            uint log = LogResets.ContainsKey(pair.Key) ? LogResets[pair.Key] : LogRemoves[pair.Key];
            string number = pair.Value.Aggregate(0UL, (n, b) => n << 8 | b).ToString(CultureInfo.InvariantCulture);
            string[] rows = Encoding.ASCII.GetString(GetValue(log) ?? new byte[0]).Split(new[] { "\r\n" }, StringSplitOptions.RemoveEmptyEntries);
            var kept = rows.Where((row, i) => i == 0 || !LogResets.ContainsKey(pair.Key) && row.Split(',')[0].Trim() != number);
            SetValue(log, Encoding.ASCII.GetBytes(string.Concat(kept.Select(row => row + "\r\n"))));
        }

        /// <summary>Adds a command key (--command): its effects, whose target keys the punts return as meter settings.</summary>
        public void AddCommand(uint key, string effects)
        {
            Commands[key] = effects.Split(',');
            foreach (string effect in Commands[key])
            {
                uint target = uint.Parse(effect.Substring(0, effect.IndexOf(':')));
                if (!MeterSettings.Contains(target)) MeterSettings.Add(target);
            }
        }

        private void Command(string effect)
        {
            uint target = uint.Parse(effect.Substring(0, effect.IndexOf(':')));
            string hex = effect.Substring(effect.IndexOf(':') + 1);
            byte[] value = Encode(hex.TrimStart('^'), 10), held = GetValue(target) ?? new byte[value.Length];
            if (hex.StartsWith("^")) for (int i = 0; i < value.Length && i < held.Length; i++) value[i] ^= held[i];
            SetValue(target, value);
        }

        /// <summary>
        /// The registered binary points' states, or null while none are registered: the points last written to the
        /// UsbSetBinaryPointMap key (text, eight hex digits a point, kept as written), one bit each in that order (bit i
        /// is bit i % 8 of byte i / 8), taken from the AllBitsBitmap field (point n is bit n % 8 of byte n / 8).
        /// </summary>
        private byte[] RegisteredPointStates()
        {
            uint map, field;
            byte[] list = RoleKeys.TryGetValue("UsbSetBinaryPointMap", out map) ? GetValue(map) : null;
            if (list == null || !RoleKeys.TryGetValue("AllBitsBitmap", out field)) return null;
            string text = Encoding.ASCII.GetString(list).TrimEnd('\0');
            byte[] bits = GetValue(field) ?? new byte[0], states = new byte[(text.Length / 8 + 7) / 8];
            for (int i = 0; i < text.Length / 8; i++)
            {
                int point = int.Parse(text.Substring(8 * i, 8), NumberStyles.HexNumber);
                if (point / 8 < bits.Length && (bits[point / 8] >> point % 8 & 1) == 1) states[i / 8] |= (byte)(1 << i % 8);
            }
            return states;
        }

        private void SystemTest(byte mode)
        {
            _timeResponseStart = mode == 2 ? DateTime.UtcNow : (DateTime?)null;
            double f = Number("TestFrequency") / TestCornerFreq;
            for (int i = 1; i <= 10 && mode == 3; i++)
            {
                SetRole("FreqRespCalMag" + i, Encode((1.0 / Math.Sqrt(1 + f * f)).ToString("R", CultureInfo.InvariantCulture), 6));
                SetRole("FreqRespCalPhase" + i, Encode((-Math.Atan(f) * 180 / Math.PI).ToString("R", CultureInfo.InvariantCulture), 6));
            }
            SetRole("FreqRespCalMagAndPhaseReady", new[] { (byte)(mode == 3 ? 1 : 0) });
        }

        /// <summary>
        /// A sampled value under the time response's test signal while test mode 2 runs: from TestTimeDelay seconds after
        /// the start, for TestDuration seconds, value * (1 + TestMagnitude * w) + TestOffset, w by TestSignal: 1 a step
        /// (1, or a square wave of 1 and 0 at TestSignalFrequency when that is not 0), 2 a sine at TestSignalFrequency,
        /// 3 a sine swept from SweepStartFreq to SweepStopFreq in steps of SweepFreqStep spread over the duration; 0
        /// (none) leaves the value as it is.
        /// </summary>
        public double TimeResponseSignal(double value)
        {
            DateTime? start = _timeResponseStart;
            double t = start == null ? -1 : (DateTime.UtcNow - start.Value).TotalSeconds - Number("TestTimeDelay");
            int signal = (int)Number("TestSignal");
            double duration = Number("TestDuration"), f = Number("TestSignalFrequency");
            if (t < 0 || t >= duration || signal < 1 || signal > 3) return value;
            if (signal == 3)
            {
                double from = Number("SweepStartFreq"), step = Number("SweepFreqStep");
                int steps = step > 0 ? (int)Math.Floor((Number("SweepStopFreq") - from) / step) + 1 : 1;
                f = from + step * Math.Floor(t / duration * Math.Max(steps, 1));
            }
            double sine = Math.Sin(2 * Math.PI * f * t);
            double w = signal == 1 ? (f == 0 || sine >= 0 ? 1 : 0) : sine;
            return value * (1 + Number("TestMagnitude") * w) + Number("TestOffset");
        }

        /// <summary>A role's kept value as a number: one byte as it is, four a big-endian single; 0 if it has none.</summary>
        private double Number(string role)
        {
            uint key;
            byte[] v = RoleKeys.TryGetValue(role, out key) ? GetValue(key) : null;
            if (v == null || (v.Length != 1 && v.Length != 4)) return 0;
            return v.Length == 1 ? v[0] : ToSingle(v);
        }

        /// <summary>A big-endian single.</summary>
        private static float ToSingle(byte[] v) { return BitConverter.ToSingle(BitConverter.IsLittleEndian ? v.Reverse().ToArray() : v, 0); }

        private void SetRole(string role, byte[] value) { uint key; if (RoleKeys.TryGetValue(role, out key)) SetValue(key, value); }

        /// <summary>The value of the i-th meter key at punt t (a fraction between punts lies between their values).</summary>
        private static double MeterWave(int i, double t) { return 100.0 * Math.Sin(t / 10.0 + i) + 100.0 * (i + 1); }

        private static byte[] Single(double value)
        {
            byte[] bytes = BitConverter.GetBytes((float)value);
            if (BitConverter.IsLittleEndian) Array.Reverse(bytes);
            return bytes;
        }

        /// <summary>
        /// The real-time monitor's sampler: a read of the ReadBuffer key takes the next MonitorSamples samples of each
        /// graph, a sample the big-endian single of each graph's channel in turn (graph 0, 1, ... as MonitorSelectionKeys
        /// name them); a read spans one punt.
        /// </summary>
        private byte[] MonitorRead()
        {
            var samples = new List<byte>();
            lock (_lock)
                for (int n = 0; n < MonitorSamples; n++, _monitorSample++)
                    foreach (uint key in MonitorSelectionKeys)
                    {
                        byte[] selected = GetValue(key) ?? new byte[0];
                        samples.AddRange(Single(ChannelValue((int)selected.Aggregate(0u, (v, b) => v << 8 | b), (double)_monitorSample / MonitorSamples)));
                    }
            return samples.ToArray();
        }

        /// <summary>
        /// A monitor channel's value at punt t: a channel that --monitor-channel joins to a meter key follows that key's
        /// value in the punts; another channel c follows the wave of the c-th meter key; channel 0 (none) is 0. A time
        /// response's test signal moves each channel while it runs (TimeResponseSignal).
        /// </summary>
        public double ChannelValue(int channel, double t)
        {
            uint key;
            if (channel == 0) return 0.0;
            int i = MonitorChannels.TryGetValue(channel, out key) && MeterKeys.Contains(key) ? MeterKeys.IndexOf(key) : channel - 1;
            return TimeResponseSignal(MeterWave(i, t));
        }

        private byte[] SelfTuneRead(uint key)
        {
            int stream = Is("VtDataStream", key) ? 0 : Is("VrDataStream", key) ? 1 : -1;
            if (stream < 0 || _tuneRead == null) return GetValue(key);
            const int gain = 3 * 120;
            int end = gain + 480 + SelfTuneStepOffset, start = _tuneRead[stream];
            var text = new StringBuilder();
            for (int i = start; i < Math.Min(end, start + 120); i++, _tuneRead[stream]++)
            {
                int after = i - gain - 480;
                double sample = after < 0 ? 1.0 : stream == 1 ? 1.1 : 1.1 - 0.1 * Math.Exp(-after / 240.0);
                text.Append(BitConverter.ToString(Encode(sample.ToString("R", CultureInfo.InvariantCulture), 6)).Replace("-", ""));
            }
            int read = Math.Min(_tuneRead[0], _tuneRead[1]);
            byte[] mode = (byte[])GetValue(RoleKeys["SelfTuneMode"]).Clone();
            mode[mode.Length - 1] = (byte)(read >= end ? 0 : read >= gain ? 2 : 6);
            SetValue(RoleKeys["SelfTuneMode"], mode);
            if (read >= end) _tuneRead = null;
            return Encoding.ASCII.GetBytes(text.ToString());
        }

        /// <summary>
        /// Answers the read of SecurityKeysKey with big-endian u32s: the certificate type, then the pages; the pages
        /// are file keys, empty until written. Type None leaves the key out, so the read is refused (INVALID KEY).
        /// </summary>
        public void NameCertificatePages()
        {
            int type = Array.FindIndex(CertTypes, t => t.Equals(CertType, StringComparison.OrdinalIgnoreCase));
            if (type < 0 || CertPages.Length < 2) throw new ArgumentException("Bad --cert-type or --cert-pages");
            if (type == 0) return;
            SetValue(SecurityKeysKey, new[] { (uint)type }.Concat(CertPages).SelectMany(w => new[] { (byte)(w >> 24), (byte)(w >> 16), (byte)(w >> 8), (byte)w }).ToArray());
            foreach (uint page in CertPages) { FileKeys.Add(page); if (GetValue(page) == null) SetValue(page, new byte[0]); }
        }

        /// <summary>
        /// Loads a plug-in's Data/&lt;Device&gt;.dat (README.md, "Device databases"): every key of
        /// ObjectDefinitions starts from its DefaultSettings value, encoded by its type (ElementAttributes
        /// -> Types); a key whose setting name (its last part, without '_' and spaces) is a role takes it, and the
        /// self-tune's answers start from its own values,
        /// FileStream keys are file keys, and the ErrorCodes table gives the codes. Keys, roles and values
        /// given on the command line are kept.
        /// </summary>
        public string LoadDatabase(string path)
        {
            if (!System.IO.File.Exists(path)) throw new System.IO.FileNotFoundException("Device database not found", path);
            var types = new Dictionary<string, int>(StringComparer.Ordinal);
            var defaults = new Dictionary<string, string>(StringComparer.Ordinal);
            var selections = new SortedDictionary<string, uint>(StringComparer.Ordinal);
            int keys = 0, values = 0;
            using (var conn = new Mono.Data.Sqlite.SqliteConnection("Data Source=" + path + ";Read Only=True"))
            {
                conn.Open();
                foreach (var row in Rows(conn, "SELECT e.\"Group\", t.EnumValue FROM ElementAttributes e JOIN Types t ON t.Name = e.DataType"))
                    if (!types.ContainsKey(row[0])) types[row[0]] = int.Parse(row[1]);
                foreach (var row in Rows(conn, "SELECT SettingName, Data FROM DefaultSettings")) defaults[row[0]] = row[1];
                // A live value the metering custom read asks for that no file setting holds (a status bitmap) starts
                // from the live collection's default; the metered values stay with the punts.
                foreach (var row in Rows(conn, "SELECT SettingName, Data FROM DefaultRTSettings WHERE CustomReadItem = 1"))
                    if (!defaults.ContainsKey(row[0])) defaults[row[0]] = row[1];
                foreach (var row in Rows(conn, "SELECT Code, Name FROM ErrorCodes")) ErrorCodes[row[1]] = int.Parse(row[0]);
                var tune = new Dictionary<string, string> { { "KgEstimate", SelfTuneKg }, { "VrefForStep", "1.2" },
                    { "StepOffsetFromEnd", SelfTuneStepOffset.ToString(CultureInfo.InvariantCulture) } };
                foreach (var row in Rows(conn, "SELECT SettingName, SettingKey, ElementAttribute FROM ObjectDefinitions"))
                {
                    int type;
                    if (!types.TryGetValue(row[2], out type)) type = 8;
                    string[] parts = row[1].Split(',');
                    for (int i = 0; i < parts.Length; i++)
                    {
                        uint key;
                        if (!uint.TryParse(parts[i].Trim(), out key)) continue;
                        string name = row[0].Replace("#", i.ToString(CultureInfo.InvariantCulture));
                        keys++;
                        string role = name.Substring(name.LastIndexOf('.') + 1).Replace("_", "").Replace(" ", "");
                        if (Array.IndexOf(Roles, role) >= 0 && !RoleKeys.ContainsKey(role)) RoleKeys[role] = key;
                        if (role.StartsWith("ParameterSelection", StringComparison.Ordinal)) selections[name] = key;
                        if (type == 9) FileKeys.Add(key);
                        string group = name.Substring(0, Math.Max(name.LastIndexOf('.'), 0));
                        if (role == "StartInput" || role == "InputCurve") _curveInputs[key] = group;
                        if (role == "StartOutput" || role == "OutputCurve") _curveOutputs[key] = group;
                        if (row[2] == "CurvePoint") _curvePoints[key] = group;
                        string data;
                        // A table curve not yet sent holds the file's default of its number (TableCurve.TripMop of curve 2:
                        // TableCurve2.Pickup.X), as a device holds its curves before any is sent.
                        int part = row[2] == "CurvePoint" ? Array.IndexOf(CurveRoles, role) : -1;
                        for (int n = 1; part >= 0 && n <= 9; n++)
                            if (defaults.TryGetValue(group + n + CurveParts[part], out data))
                                _curveValues[n + ":" + key] = data.Split(',').Select(v => Encode(v, type)).ToList();
                        if ((tune.TryGetValue(role, out data) || defaults.TryGetValue(name, out data)) && GetValue(key) == null) { SetValue(key, Encode(data, type)); values++; }
                    }
                }
            }
            if (MonitorSelectionKeys.Count == 0) MonitorSelectionKeys.AddRange(selections.Values);
            return string.Format("{0}: {1} keys, {2} default values, {3} roles, {4} error codes", path, keys, values, RoleKeys.Count, ErrorCodes.Count);
        }

        private static readonly string[] CurveRoles = { "TripMop", "TripTime", "ResetMop", "ResetTime" },
            CurveParts = { ".Pickup.X", ".Pickup.Y", ".Reset.X", ".Reset.Y" };
        private static readonly string[] Roles = new[] { "Login", "Logout", "PortAccess", "PortConnection", "Save", "Activate",
            "SelfTuneMode", "VtDataStream", "VrDataStream", "UsbSetBinaryPointMap", "BinaryPoints", "AllBitsBitmap", "ReadBuffer",
            "EthernetAddHigh", "EthernetAddMed", "EthernetAddLow", "EthernetClear",
            "TestMode", "TestFrequency", "FreqRespCalMagAndPhaseReady", "TestSignal", "TestMagnitude", "TestSignalFrequency",
            "TestOffset", "TestDuration", "SweepStartFreq", "SweepStopFreq", "SweepFreqStep", "TestTimeDelay" }
            .Concat(Enumerable.Range(1, 10).SelectMany(i => new[] { "FreqRespCalMag" + i, "FreqRespCalPhase" + i })).ToArray();

        private static List<string[]> Rows(System.Data.IDbConnection conn, string sql)
        {
            var rows = new List<string[]>();
            using (var cmd = conn.CreateCommand())
            {
                cmd.CommandText = sql;
                using (var reader = cmd.ExecuteReader())
                    while (reader.Read())
                    {
                        var row = new string[reader.FieldCount];
                        for (int i = 0; i < row.Length; i++) row[i] = Convert.ToString(reader.GetValue(i), CultureInfo.InvariantCulture);
                        rows.Add(row);
                    }
            }
            return rows;
        }

        /// <summary>A value's text as the suite puts it on the wire for its type (BaslerUtilities DeviceDataType): numbers big-endian.</summary>
        public static byte[] Encode(string text, int type)
        {
            if (string.IsNullOrEmpty(text)) return new byte[0];
            var inv = CultureInfo.InvariantCulture;
            byte[] bytes;
            switch (type)
            {
                case 0: return new[] { byte.Parse(text, inv) };
                case 1: return new[] { unchecked((byte)sbyte.Parse(text, inv)) };
                case 2: bytes = BitConverter.GetBytes(ushort.Parse(text, inv)); break;
                case 3: bytes = BitConverter.GetBytes(short.Parse(text, inv)); break;
                case 4: bytes = BitConverter.GetBytes(uint.Parse(text, inv)); break;
                case 5: bytes = BitConverter.GetBytes(int.Parse(text, inv)); break;
                case 6: bytes = BitConverter.GetBytes(float.Parse(text, inv)); break;
                case 7: bytes = BitConverter.GetBytes(double.Parse(text, inv)); break;
                case 9:
                case 10:
                    bytes = new byte[text.Length / 2];
                    for (int i = 0; i < bytes.Length; i++) bytes[i] = byte.Parse(text.Substring(2 * i, 2), NumberStyles.HexNumber);
                    return bytes;
                case 11: return System.Net.IPAddress.Parse(text).GetAddressBytes();
                default: return Encoding.UTF8.GetBytes(text);
            }
            if (BitConverter.IsLittleEndian) Array.Reverse(bytes);
            return bytes;
        }
    }
}
