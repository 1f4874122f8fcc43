using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Xunit;

namespace lantaNex.Tests
{
    // Sends only to 127.0.0.1: the exe's config is pointed there, never at the broadcast address.
    [Collection("udp9")]
    public class WakeOnLanTests
    {
        const string Usage = "lantaNex.exe<半角スペース>/MAC:MacAddressString";
        static readonly byte[] Mac = { 0x00, 0x11, 0x22, 0xAA, 0xBB, 0xCC };

        static string RunExe(string address, params string[] args)
        {
            string dir = Path.Combine(Path.GetTempPath(), "lantaNex" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string here = AppDomain.CurrentDomain.BaseDirectory;
            File.Copy(Path.Combine(here, "lantaNex.exe"), Path.Combine(dir, "lantaNex.exe"));
            File.WriteAllText(Path.Combine(dir, "lantaNex.exe.config"),
                File.ReadAllText(Path.Combine(here, "lantaNex.exe.config")).Replace("255.255.255.255", address));
            var psi = new ProcessStartInfo("mono", "\"" + Path.Combine(dir, "lantaNex.exe") + "\" " + string.Join(" ", args))
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                StandardOutputEncoding = Encoding.UTF8
            };
            psi.EnvironmentVariables["LANG"] = "C.UTF-8";
            try
            {
                using (var p = Process.Start(psi))
                {
                    string output = p.StandardOutput.ReadToEnd();
                    p.WaitForExit();
                    return output;
                }
            }
            finally
            {
                Directory.Delete(dir, true);
            }
        }

        static List<byte[]> Receive(Action send)
        {
            var packets = new List<byte[]>();
            using (var listener = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp))
            {
                listener.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                listener.Bind(new IPEndPoint(IPAddress.Loopback, 9));
                listener.ReceiveTimeout = 1500;
                send();
                var buffer = new byte[2048];
                try
                {
                    while (true)
                    {
                        int n = listener.Receive(buffer);
                        packets.Add(buffer.Take(n).ToArray());
                    }
                }
                catch (SocketException) { }
            }
            return packets;
        }

        static byte[] MagicPacket(byte[] mac)
        {
            var packet = new List<byte>(Enumerable.Repeat((byte)0xFF, 6));
            for (int i = 0; i < 16; i++) packet.AddRange(mac);
            return packet.ToArray();
        }

        [Fact]
        public void NoArgumentPrintsTheUsage()
        {
            string output = RunExe("127.0.0.1");
            Assert.Contains("引数は、下記の通り", output);
            Assert.Contains(Usage, output);
        }

        [Theory]
        [InlineData("/IP:00-11-22-AA-BB-CC")]
        [InlineData("/MAC:00-11-22 AA-BB-CC")]
        public void WrongArgumentPrintsTheErrorAndTheUsage(string args)
        {
            string output = RunExe("127.0.0.1", args);
            Assert.Contains("引数が不正です.", output);
            Assert.Contains(Usage, output);
            Assert.DoesNotContain("WakeUp Send Count", output);
        }

        [Fact]
        public void MacArgumentSendsTheMagicPacketFiveTimes()
        {
            string output = null;
            var packets = Receive(() => output = RunExe("127.0.0.1", "/MAC:00-11-22-AA-BB-CC"));
            for (int n = 1; n <= 5; n++) Assert.Contains("WakeUp Send Count:" + n, output);
            Assert.True(packets.Count >= 5, "received " + packets.Count);
            Assert.All(packets, p => Assert.Equal(MagicPacket(Mac), p));
        }

        [Theory]
        [InlineData("00:11:22:aa:bb:cc")]
        [InlineData("00 11 22 AA BB CC")]
        [InlineData("001122AABBCC")]
        public void EveryMacFormGivesTheSamePacket(string mac)
        {
            var packets = Receive(() => basWakeupOnLan.pWakeUp(mac, "127.0.0.1"));
            Assert.NotEmpty(packets);
            Assert.All(packets, p => Assert.Equal(102, p.Length));
            Assert.All(packets, p => Assert.Equal(MagicPacket(Mac), p));
        }

        [Fact]
        public void MalformedMacSendsNothingAndKeepsTheError()
        {
            basWakeupOnLan.pstrMsgErr = "";
            var packets = Receive(() => basWakeupOnLan.pWakeUp("00-11-22-AA-BB", "127.0.0.1"));
            Assert.Empty(packets);
            Assert.NotEqual("", basWakeupOnLan.pstrMsgErr);
        }
    }
}
