// Stand-in for a device's Ethernet port: the packet protocol over TCP. A packet is an 8-byte
// header (u32 command and flags, u16 transaction id, u16 total length, big-endian) and
// key-value pairs; a request may come in several packets, only the last flagged final.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace DeviceSimulator
{
    public sealed class Server : IDisposable
    {
        public const uint RequestFinal = 0x80000000, RequestKvpOptions = 0x04000000;
        public const uint ResponseError = 0x10000, ResponseFinal = 0x800000;
        public const int HeaderSize = 8;

        private readonly Device _device;
        private readonly TcpListener _listener;
        private readonly List<TcpClient> _clients = new List<TcpClient>();
        private volatile bool _stopping;

        /// <summary>Largest reply packet; longer answers go out in several packets.</summary>
        public int MaxReplyPacket = 1024;

        /// <summary>Requests answered so far, and the packets they came in.</summary>
        public int Requests, RequestPackets;

        public Server(Device device, IPAddress address, int port)
        {
            _device = device;
            _listener = new TcpListener(address, port);
        }

        public int Port { get { return ((IPEndPoint)_listener.LocalEndpoint).Port; } }

        public void Start()
        {
            _listener.Start();
            new Thread(AcceptLoop) { IsBackground = true, Name = "accept" }.Start();
        }

        public void Dispose()
        {
            _stopping = true;
            _listener.Stop();
            lock (_clients) foreach (var c in _clients) c.Close();
        }

        private void AcceptLoop()
        {
            while (!_stopping)
            {
                TcpClient client;
                try { client = _listener.AcceptTcpClient(); }
                catch (SocketException) { return; }
                catch (ObjectDisposedException) { return; }
                catch (InvalidOperationException) { return; }
                lock (_clients) _clients.Add(client);
                new Thread(() => Serve(client)) { IsBackground = true, Name = "client" }.Start();
            }
        }

        private void Serve(TcpClient client)
        {
            var session = new Session { AccessLevel = _device.InitialAccessLevel };
            var pending = new Dictionary<ushort, List<Pair>>();
            Simulator.Log.WriteLine("Connected: {0}", client.Client.RemoteEndPoint);
            try
            {
                using (var stream = client.GetStream())
                {
                    while (true)
                    {
                        byte[] header = ReadExactly(stream, HeaderSize);
                        if (header == null) break;
                        uint word = ReadUInt32(header, 0);
                        ushort command = (ushort)(word & 0xFFFF);
                        ushort transId = ReadUInt16(header, 4);
                        int length = ReadUInt16(header, 6);
                        if (command == 0 || length < HeaderSize) { Simulator.Log.WriteLine("Bad header, closing"); break; }
                        byte[] body = ReadExactly(stream, length - HeaderSize);
                        if (body == null) break;
                        RequestPackets++;

                        List<Pair> pairs;
                        if (!pending.TryGetValue(transId, out pairs)) pending[transId] = pairs = new List<Pair>();
                        pairs.AddRange(ParsePairs(body, (word & RequestKvpOptions) != 0));
                        if ((word & RequestFinal) == 0) continue;

                        pending.Remove(transId);
                        Requests++;
                        Reply reply = _device.Handle(command, pairs, session);
                        Simulator.Log.WriteLine("Request {0} ({1} pairs) -> {2} pairs, {3} errors", command, pairs.Count, reply.Pairs.Count, reply.Errors.Count);
                        foreach (byte[] packet in BuildReply(command, transId, reply)) stream.Write(packet, 0, packet.Length);
                    }
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            finally
            {
                lock (_clients) _clients.Remove(client);
                client.Close();
                Simulator.Log.WriteLine("Disconnected");
            }
        }

        public static List<Pair> ParsePairs(byte[] body, bool hasOptions)
        {
            var pairs = new List<Pair>();
            int offset = 0;
            while (offset + 6 <= body.Length)
            {
                int length = ReadUInt16(body, offset);
                if (length < 6 || offset + length > body.Length) throw new IOException("Bad pair length " + length);
                uint key = ReadUInt32(body, offset + 2);
                int valueStart = offset + 6 + (hasOptions ? ReadUInt16(body, offset + 6) : 0);
                var value = new byte[offset + length - valueStart];
                Array.Copy(body, valueStart, value, 0, value.Length);
                pairs.Add(new Pair(key, value));
                offset += length;
            }
            return pairs;
        }

        /// <summary>
        /// The reply in packets of at most MaxReplyPacket bytes, the last one flagged final. A value
        /// too long for one packet goes out as several pairs under the same key.
        /// </summary>
        public List<byte[]> BuildReply(ushort command, ushort transId, Reply reply)
        {
            var items = new List<byte[]>();
            uint flags = 0;
            if (reply.Errors.Count > 0)
            {
                flags = ResponseError;
                foreach (var e in reply.Errors)
                {
                    var item = new MemoryStream();
                    WriteUInt16(item, 12);
                    WriteUInt32(item, (uint)e.Code);
                    WriteUInt16(item, 6);
                    WriteUInt32(item, e.Key);
                    items.Add(item.ToArray());
                }
            }
            else
            {
                int room = MaxReplyPacket - HeaderSize - 6;
                foreach (var p in reply.Pairs)
                    for (int start = 0; start == 0 || start < p.Value.Length; start += room)
                    {
                        int size = Math.Min(room, p.Value.Length - start);
                        var item = new MemoryStream();
                        WriteUInt16(item, (ushort)(6 + size));
                        WriteUInt32(item, p.Key);
                        item.Write(p.Value, start, size);
                        items.Add(item.ToArray());
                    }
            }

            var packets = new List<byte[]>();
            var current = new List<byte[]>();
            int currentSize = HeaderSize;
            foreach (var item in items)
            {
                if (current.Count > 0 && currentSize + item.Length > MaxReplyPacket)
                {
                    packets.Add(Packet(command | flags, transId, current, currentSize));
                    current = new List<byte[]>();
                    currentSize = HeaderSize;
                }
                current.Add(item);
                currentSize += item.Length;
            }
            packets.Add(Packet(command | flags | ResponseFinal, transId, current, currentSize));
            return packets;
        }

        private static byte[] Packet(uint word, ushort transId, List<byte[]> items, int size)
        {
            var packet = new MemoryStream();
            WriteUInt32(packet, word);
            WriteUInt16(packet, transId);
            WriteUInt16(packet, (ushort)size);
            foreach (var item in items) packet.Write(item, 0, item.Length);
            return packet.ToArray();
        }

        private static byte[] ReadExactly(Stream stream, int count)
        {
            var buffer = new byte[count];
            int read = 0;
            while (read < count)
            {
                int n = stream.Read(buffer, read, count - read);
                if (n <= 0) return null;
                read += n;
            }
            return buffer;
        }

        public static ushort ReadUInt16(byte[] b, int i) { return (ushort)((b[i] << 8) | b[i + 1]); }
        public static uint ReadUInt32(byte[] b, int i) { return (uint)((b[i] << 24) | (b[i + 1] << 16) | (b[i + 2] << 8) | b[i + 3]); }
        private static void WriteUInt16(Stream s, ushort v) { s.WriteByte((byte)(v >> 8)); s.WriteByte((byte)v); }
        private static void WriteUInt32(Stream s, uint v) { WriteUInt16(s, (ushort)(v >> 16)); WriteUInt16(s, (ushort)v); }
    }
}
