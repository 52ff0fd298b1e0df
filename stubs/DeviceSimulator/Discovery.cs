// Stand-in for a device's discovery service: answers the discovery multicast and the network
// configure request over UDP on the address and port it is given (127.0.0.1 in tests and runs).
using System;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace DeviceSimulator
{
    public sealed class Discovery : IDisposable
    {
        public const string DiscoveryCookie = "BASLER_DEVICE_DISCOVERY";
        public const string ReplyCookie = "BASLER_DEVICE_REPLY";
        public const string InvalidPassword = "INVALID PASSWORD";
        private static readonly string[] ConfigureCookies = { "BASLER_RTD_CONF_REQUEST", "BASLER_LSM_CONF_REQUEST", "BASLER_CONF_REQUEST" };

        private readonly Device _device;
        private readonly UdpClient _socket;
        private readonly int _tcpPort;
        private readonly string _ipAddress;

        public string SerialNumber = "H00000001";
        public string MacAddress = "00-00-00-00-00-01";
        public string AppVersion = "1.00.00";
        public string BootVersion = "1.00.00";
        public string StyleNumber = "";

        /// <summary>The last configure request taken (right password), as it came in.</summary>
        public byte[] LastConfiguration;

        public Discovery(Device device, IPAddress address, int port, int tcpPort)
        {
            _device = device;
            _socket = new UdpClient(new IPEndPoint(address, port));
            _tcpPort = tcpPort;
            _ipAddress = address.ToString();
        }

        public int Port { get { return ((IPEndPoint)_socket.Client.LocalEndPoint).Port; } }

        public void Start() { new Thread(Loop) { IsBackground = true, Name = "discovery" }.Start(); }

        public void Dispose() { _socket.Close(); }

        private void Loop()
        {
            while (true)
            {
                var from = new IPEndPoint(IPAddress.Any, 0);
                byte[] request;
                try { request = _socket.Receive(ref from); }
                catch (SocketException) { return; }
                catch (ObjectDisposedException) { return; }
                byte[] reply = Answer(request);
                if (reply != null) _socket.Send(reply, reply.Length, from);
            }
        }

        public byte[] Answer(byte[] request)
        {
            string text = Encoding.ASCII.GetString(request);
            if (text.StartsWith(DiscoveryCookie, StringComparison.Ordinal))
            {
                Simulator.Log.WriteLine("Discovery request");
                var lines = new StringBuilder(ReplyCookie);
                Action<string, string> add = (name, value) => lines.Append(name).Append('=').Append(value).Append("\r\n");
                lines.Append("\r\n");
                add("SerialNumber", SerialNumber);
                add("MacAddress", MacAddress);
                add("IpAddress", _ipAddress);
                add("Port", _tcpPort.ToString());
                add("IDName", _device.Model);
                add("AppVer", AppVersion);
                add("BootVer", BootVersion);
                add("ModelNum", _device.Model);
                add("StyleNum", StyleNumber);
                add("NetworkOptions", "STATIC");
                add("Gateway", "0.0.0.0");
                add("Subnet", "255.0.0.0");
                add("DeviceSpecial", "1");
                add("CanConfigure", "True");
                return Encoding.ASCII.GetBytes(lines.ToString());
            }
            string cookie = ConfigureCookies.FirstOrDefault(c => text.StartsWith(c, StringComparison.Ordinal));
            return cookie == null ? null : Configure(request, cookie);
        }

        /// <summary>
        /// Request: cookie, device id and password (each a length byte and text), then the new
        /// settings. Reply: reply cookie, the request without the password, reply cookie; or, for a
        /// wrong password, reply cookie, device id, "INVALID PASSWORD", reply cookie.
        /// </summary>
        private byte[] Configure(byte[] request, string cookie)
        {
            byte[] replyCookie = Encoding.ASCII.GetBytes(cookie.Replace("_REQUEST", "_REPLY"));
            int offset = cookie.Length;
            int idLength = request[offset];
            string deviceId = Encoding.ASCII.GetString(request, offset + 1, idLength);
            if (deviceId != SerialNumber && deviceId != MacAddress) return null;
            int passwordStart = offset + 1 + idLength;
            int passwordLength = request[passwordStart];
            string password = Encoding.ASCII.GetString(request, passwordStart + 1, passwordLength);
            Simulator.Log.WriteLine("Configure request for {0}", deviceId);

            var reply = new System.IO.MemoryStream();
            reply.Write(replyCookie, 0, replyCookie.Length);
            reply.Write(request, offset, 1 + idLength);
            if (_device.Logins.ContainsKey(password))
            {
                int rest = passwordStart + 1 + passwordLength;
                reply.Write(request, rest, request.Length - rest);
                LastConfiguration = request;
            }
            else
            {
                reply.WriteByte((byte)InvalidPassword.Length);
                reply.Write(Encoding.ASCII.GetBytes(InvalidPassword), 0, InvalidPassword.Length);
            }
            reply.Write(replyCookie, 0, replyCookie.Length);
            return reply.ToArray();
        }
    }
}
