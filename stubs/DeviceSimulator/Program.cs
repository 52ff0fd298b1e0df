// Stand-in for the devices the suite configures (no device exists here). It listens on one
// address (127.0.0.1 by default) at the plug-in's TCP port and answers the packet protocol:
// model name (refused unless a test sets Device.AnswersModelName), read and edit of 32-bit keys
// (values kept per key), save and activate, port
// connection, login, port access and logout, file keys, metering punts with changing values, a
// self-tune run (auto-tune samples), and error replies with codes. Discovery and the network
// configure request are answered over UDP on the same address.
//
//   mono DeviceSimulator.exe --model NAME [--port 2102] [--address 127.0.0.1] [--dat FILE]
//        [--discovery-port 7021] [--key ROLE=KEY]... [--login TEXT=LEVEL]... [--file-key KEY]...
//        [--meter-key KEY]... [--meter-setting KEY]... [--value KEY=HEX]... [--error-code NAME=CODE]...
//        [--access LEVEL] [--write-access LEVEL] [--max-packet BYTES] [--serial TEXT] [--mac TEXT] [--quiet]
//        [--cert-type TYPE] [--cert-pages KEYPAGE,CERTPAGE,TRUSTEDPAGE...]
//        [--self-tune-kg VALUE] [--self-tune-step-offset SAMPLES] [--test-corner-freq HZ]
//        [--command-bits KEY=VALUE:POINT[,VALUE:POINT]...]... [--raise-lower KEY=SETPOINT:STEP]...
//        [--monitor-selection KEY]... [--monitor-channel CHANNEL=KEY]... [--monitor-samples N]
//        [--log-reset KEY=LOG]... [--log-remove KEY=LOG]...
//        [--command KEY=TARGET:HEX[,TARGET:HEX]...]...
//        [--grid BPIKEY,STATEKEY,QUEUEBPIKEY,QUEUESTATEKEY]...
//
// ROLE is Login, Logout, PortAccess, PortConnection, Save, Activate, or SelfTuneMode, VtDataStream,
// VrDataStream (the self-tune: Device.cs), ReadBuffer (the real-time monitor's samples), or UsbSetBinaryPointMap, BinaryPoints, AllBitsBitmap (registered
// binary points: the point list written to the first is kept as written; the punts, and a read of BinaryPoints,
// answer with one bit for each listed point in that order, its bit in the AllBitsBitmap field, e.g.
// --value 600160007=HEX), or EthernetAddHigh, EthernetAddMed, EthernetAddLow, EthernetClear (registered metering: the keys
// written to the first three, eight hex digits a key, are added to the punts with their kept values, the high ones to
// every punt, the others to their own rate's, until a write to EthernetClear). --discovery-port -1 turns discovery off; port 0 takes a
// free port. The certificate pages (file keys) are named by the read of key
// 2147549248 (Device.SecurityKeysKey): TYPE is None (the read is refused), PKI_PCKS12 (the default),
// PKI_PCKS12_CERTIFICATE or PKI_X509_CERTIFICATE; the pages default to 2147549249,2147549250,2147549251,2147549252.
// The self-tune answers KgEstimate with --self-tune-kg (0.5) and StepOffsetFromEnd with
// --self-tune-step-offset (480), the samples of its step. The punts return each --meter-key with a changing value and
// each --meter-setting (a setting the device meters, e.g. a regulation setpoint) with its value as it stands.
// A command plays its effect (none by default): a write to a --command-bits KEY sets each POINT of the AllBitsBitmap
// field whose VALUE it wrote and clears the others (e.g. a mode command lights its mode), a +POINT is only set and a
// -POINT only cleared by a write of its VALUE (a tag and an untag); a write of 1 to a
// --raise-lower KEY raises the SETPOINT key's value (a single) by STEP, a write of 2 lowers it.
// The real-time monitor: a read of the ReadBuffer key (the database's RealTimeMonitor.ReadBuffer, or --key ReadBuffer=K)
// answers --monitor-samples (24) samples of each graph, a big-endian single per graph in turn, each graph's channel the
// value last written to its selection key (--monitor-selection KEY in graph order; by default the database's
// ParameterSelection settings in name order); --monitor-channel CHANNEL=KEY makes a channel follow a --meter-key's
// value in the punts (a read spans one punt), another channel c follows the c-th meter key's wave, channel 0 is 0.
// The system test (test mode key TestMode): mode 3 answers the frequency response at TestFrequency of a first-order lag
// whose corner is --test-corner-freq (1 Hz) and sets the ready flag; mode 2 applies the time response's test signal
// (TestSignal and its magnitude, frequency, offset, duration, sweep and delay, as the suite wrote them) to what the
// real-time monitor samples until the test ends (mode 0).
// A log (an event log: text, a header row, then one row an event, its number first, comma-separated) is a key's value;
// a write to a --log-reset KEY empties the LOG key's log to its header row, a write of an event number to a
// --log-remove KEY takes that event's rows out of it (none by default).
// --command plays a command key (a control panel's button): each write to KEY sets each TARGET key to HEX, or with ^HEX
// flips those bits of the value TARGET holds (e.g. an emergency stop that a second press resets); the targets are metered
// (the punts return them as --meter-setting keys, once they hold a value); none by default.
// --grid holds a column of an alarm or target list: the state written to STATEKEY after a binary point written to
// BPIKEY is kept for that point, and the reads of QUEUESTATEKEY answer the kept states of the points written to
// QUEUEBPIKEY, in order (a write of 0 empties that queue).
using System;
using System.Globalization;
using System.Net;
using System.Threading;

namespace DeviceSimulator
{
    public sealed class Simulator : IDisposable
    {
        /// <summary>Where the simulator reports connections and requests; --quiet silences it.</summary>
        public static System.IO.TextWriter Log = Console.Out;

        public Device Device { get; private set; }
        public Server Server { get; private set; }
        public Discovery Discovery { get; private set; }

        public static Simulator Start(string[] args)
        {
            var device = new Device();
            IPAddress address = IPAddress.Loopback;
            int port = 2102, discoveryPort = 7021, maxPacket = 1024;
            string dat = null, serial = null, mac = null;

            for (int i = 0; i < args.Length; i++)
            {
                string name = args[i];
                if (name == "--quiet") { Log = System.IO.TextWriter.Null; continue; }
                if (i + 1 >= args.Length) throw new ArgumentException("No value after " + name);
                string value = args[++i];
                string left = value, right = "";
                int eq = value.IndexOf('=');
                if (eq > 0) { left = value.Substring(0, eq); right = value.Substring(eq + 1); }
                switch (name)
                {
                    case "--model": device.Model = value; break;
                    case "--port": port = int.Parse(value); break;
                    case "--address": address = IPAddress.Parse(value); break;
                    case "--dat": dat = value; break;
                    case "--discovery-port": discoveryPort = int.Parse(value); break;
                    case "--key": device.RoleKeys[left] = uint.Parse(right); break;
                    case "--login": device.Logins[left] = int.Parse(right); break;
                    case "--file-key": device.FileKeys.Add(uint.Parse(value)); break;
                    case "--meter-key": device.MeterKeys.Add(uint.Parse(value)); break;
                    case "--meter-setting": device.MeterSettings.Add(uint.Parse(value)); break;
                    case "--value": device.SetValue(uint.Parse(left), Hex(right)); break;
                    case "--error-code": device.ErrorCodes[left] = int.Parse(right); break;
                    case "--access": device.InitialAccessLevel = int.Parse(value); break;
                    case "--write-access": device.WriteAccessLevel = int.Parse(value); break;
                    case "--max-packet": maxPacket = int.Parse(value); break;
                    case "--serial": serial = value; break;
                    case "--mac": mac = value; break;
                    case "--cert-type": device.CertType = value; break;
                    case "--cert-pages": device.CertPages = Array.ConvertAll(value.Split(','), uint.Parse); break;
                    case "--self-tune-kg": device.SelfTuneKg = value; break;
                    case "--self-tune-step-offset": device.SelfTuneStepOffset = int.Parse(value); break;
                    case "--command-bits": device.CommandBits[uint.Parse(left)] = right; break;
                    case "--raise-lower": device.RaiseLower[uint.Parse(left)] = right; break;
                    case "--test-corner-freq": device.TestCornerFreq = double.Parse(value, CultureInfo.InvariantCulture); break;
                    case "--monitor-selection": device.MonitorSelectionKeys.Add(uint.Parse(value)); break;
                    case "--monitor-channel": device.MonitorChannels[int.Parse(left)] = uint.Parse(right); break;
                    case "--monitor-samples": device.MonitorSamples = int.Parse(value); break;
                    case "--log-reset": device.LogResets[uint.Parse(left)] = uint.Parse(right); break;
                    case "--log-remove": device.LogRemoves[uint.Parse(left)] = uint.Parse(right); break;
                    case "--command": device.AddCommand(uint.Parse(left), right); break;
                    case "--grid": device.Grids.Add(Array.ConvertAll(value.Split(','), uint.Parse)); break;
                    default: throw new ArgumentException("Unknown option " + name);
                }
            }
            if (dat != null) Simulator.Log.WriteLine(device.LoadDatabase(dat));
            device.NameCertificatePages();

            var sim = new Simulator { Device = device, Server = new Server(device, address, port) { MaxReplyPacket = maxPacket } };
            sim.Server.Start();
            if (discoveryPort >= 0)
            {
                sim.Discovery = new Discovery(device, address, discoveryPort, sim.Server.Port);
                if (serial != null) sim.Discovery.SerialNumber = serial;
                if (mac != null) sim.Discovery.MacAddress = mac;
                sim.Discovery.Start();
            }
            return sim;
        }

        private static byte[] Hex(string text)
        {
            var bytes = new byte[text.Length / 2];
            for (int i = 0; i < bytes.Length; i++) bytes[i] = byte.Parse(text.Substring(2 * i, 2), NumberStyles.HexNumber);
            return bytes;
        }

        public void Dispose()
        {
            Server.Dispose();
            if (Discovery != null) Discovery.Dispose();
        }
    }

    public static class Program
    {
        public static int Main(string[] args)
        {
            try
            {
                Simulator sim = Simulator.Start(args);
                Console.WriteLine("{0} simulator on TCP port {1}{2}", sim.Device.Model, sim.Server.Port,
                    sim.Discovery != null ? ", discovery on UDP port " + sim.Discovery.Port : "");
                Thread.Sleep(Timeout.Infinite);
                return 0;
            }
            catch (Exception ex) when (ex is ArgumentException || ex is FormatException || ex is System.IO.IOException || ex is System.Net.Sockets.SocketException)
            {
                Console.Error.WriteLine(ex.Message);
                return 1;
            }
        }
    }
}
