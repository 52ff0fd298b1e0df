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
//        [--self-tune-kg VALUE] [--self-tune-step-offset SAMPLES] [--command KEY=TARGET:HEX[,TARGET:HEX]...]...
//
// ROLE is Login, Logout, PortAccess, PortConnection, Save, Activate, or SelfTuneMode, VtDataStream,
// VrDataStream (the self-tune: Device.cs), or UsbSetBinaryPointMap, BinaryPoints, AllBitsBitmap (registered
// binary points: the point list written to the first is kept as written; the punts, and a read of BinaryPoints,
// answer with one bit for each listed point in that order, its bit in the AllBitsBitmap field, e.g.
// --value 600160007=HEX). --discovery-port -1 turns discovery off; port 0 takes a
// free port. The certificate pages (file keys) are named by the read of key
// 2147549248 (Device.SecurityKeysKey): TYPE is None (the read is refused), PKI_PCKS12 (the default),
// PKI_PCKS12_CERTIFICATE or PKI_X509_CERTIFICATE; the pages default to 2147549249,2147549250,2147549251,2147549252.
// The self-tune answers KgEstimate with --self-tune-kg (0.5) and StepOffsetFromEnd with
// --self-tune-step-offset (480), the samples of its step. The punts return each --meter-key with a changing value and
// each --meter-setting (a setting the device meters, e.g. a regulation setpoint) with its value as it stands.
// --command plays a command key (a control panel's button): each write to KEY sets each TARGET key to HEX, or with ^HEX
// flips those bits of the value TARGET holds (e.g. an emergency stop that a second press resets); the targets are metered
// (the punts return them as --meter-setting keys, once they hold a value); none by default.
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
                    case "--command": device.AddCommand(uint.Parse(left), right); break;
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
