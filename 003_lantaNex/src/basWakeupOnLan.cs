using System;
using System.Diagnostics;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;
using System.Threading;

namespace lantaNex
{
    static class basWakeupOnLan
    {
        public static string pKEY_COMPUTERNAME="COMPUER_NAME:";
        public static string pKEY_IPADDRESS="IPADDRESS:";
        public static string pKEY_STATUS="STATUS:";
        public static string pKEY_ERR_MESSAGE="ERR_MESSAGE:";
        public static string pKEY_DATE_START="DATE_START:";
        public static string pKEY_DATE_END="DATE_END:";
        public static string pKEY_ROW_NO="ROW_NO:";

        public static string pFOLDER_TEMP = "aldafenWakeUpOnLan";

        static bool mbolCommand=false;

        public static string pstrMsgErr="";

        [STAThread]
        public static void Main()
        {
            string[] CmdLine=null;  //引数
            string strMAC="";   //MACアドレス
            int N;  //ループカウンタ
            string strFileName;
            strFileName=Path.GetFileName( System.Reflection.Assembly.GetExecutingAssembly().Location );
            string strMessage;
            strMessage =strFileName + "<半角スペース>/MAC:MacAddressString";

            mbolCommand=true;

            CmdLine= Environment.GetCommandLineArgs();

            if(CmdLine.Length == 1) {
                Console.WriteLine("引数は、下記の通り");
                Console.WriteLine(strMessage);
                         
            }else if(CmdLine[1].IndexOf("/MAC:") > -1 && CmdLine.Length == 2) {
                Console.Clear();
                strMAC=CmdLine[1].Replace("/MAC:","");
                Console.WriteLine("MAC:" + strMAC);
                N=1;
                do{
                    pWakeUp(strMAC, My.MySettings.Default.WakeUpNetwork);
                    Console.WriteLine("WakeUp Send Count:" + N.ToString());
                    Thread.Sleep(500);
                    N++;
                }while(N <= 5);
            }else {
                Console.WriteLine("引数が不正です.");
                Console.WriteLine(strMessage);
                
            }
        }

        // Convert MAC address - regardless of format - to its six bytes
        private static byte[] GetMac(string mac) {
            int N;
            byte[] bytMac=new byte[6];
            string strMac2;
            strMac2 = Strings.Replace(mac, " ", "");
            strMac2 = Strings.Replace(strMac2, ":", "");
            strMac2 = Strings.Replace(strMac2, "-", "");
            N=0;
            do{

                bytMac[N] = Conversions.ToByte("&H" + Strings.Mid(strMac2, N * 2 + 1, 2));
                N++;
            }while(N <= 5);
            return bytMac;
        }

        public static void pWakeUp(string mac, string network = "255.255.255.255", int udpPort = 9, int ttl = 128) {
            UdpClient udpClient; IPEndPoint endPoint;
            NetworkInterface[] interfaces = NetworkInterface.GetAllNetworkInterfaces();
            byte[] packet = new byte[1 * 6 + 16 * 6];
            int N;
            int m;
            byte[] bytMac;
            try{
                bytMac = GetMac(mac);
                for(N = 0; N <= 5; N++)
                    packet[N] = 0xff;
                for(N = 1; N <= 16; N++) {
                    for(m = 0; m <= 5; m++)
                        packet[N * 6 + m] = bytMac[m];
                }
                foreach(NetworkInterface thisInterface in interfaces) {
                    if(!thisInterface.Supports(NetworkInterfaceComponent.IPv4))
                        continue;
                    UnicastIPAddressInformationCollection clientIp = thisInterface.GetIPProperties().UnicastAddresses;
                    foreach(UnicastIPAddressInformation ipInformation in clientIp) {
                        if(ipInformation.Address.AddressFamily == AddressFamily.InterNetwork) {
                            endPoint = new IPEndPoint(ipInformation.Address, udpPort);
                            Debug.WriteLine("Interface: " + endPoint.ToString());
                            try {
                                udpClient = new UdpClient();
                                udpClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                                udpClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, true);
                                udpClient.ExclusiveAddressUse = false;
                                udpClient.Client.Bind(endPoint);
                                udpClient.Connect(network, udpPort);
                                udpClient.EnableBroadcast = true;
                                udpClient.Ttl = checked((short)ttl);
                                udpClient.Send(packet, packet.Length);
                            }
                            catch (Exception) {
                                //省略
                            }
                        }
                    }
                }
            }
            catch (Exception ex) {
                pstrMsgErr = ex.Message;
                if(mbolCommand)Console.WriteLine("Send Error:" + pstrMsgErr);
            }
        }
    }
}
