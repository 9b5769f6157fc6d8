using System;
using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
namespace SocketConnection
{
	/// <summary>
	/// One connection to the server's message stream, by TCP, UDP or multicast, to a "host:port"
	/// address. Commands go out as single LF-ended lines through send; each LF-ended line that
	/// receive reads is raised as MessageArrived, without its line end.
	/// </summary>
	public class SocketHelper
	{
		public const string Compression_Normal="N";
		private const string COMPRESSION_NORMAL_NAME="Normal";
		private const string SOCKET_TYPE_TCP="TCP";
		private const string SOCKET_TYPE_UDP="UDP";
		private const string SOCKET_TYPE_MULTICAST="MULTICAST";
		/// <summary>
		/// How long one receive call waits for data, in microseconds (one second).
		/// </summary>
		private const int RECEIVE_WAIT=1000000;

		public event MessageArrivedEventHandler MessageArrived;

		private TcpClient mobjTcpClient;
		private NetworkStream mobjStream;
		private XUDPClient mobjUdpClient;
		private IPEndPoint mobjServerEndPoint;
		private string mstrSocketType=SOCKET_TYPE_TCP;
		private bool mblnConnectedToServer;
		private bool mblnMarketWatchSent;
		private string mstrMessage;
		private int mintSleepTime;
		private Timer mobjHeartBeatTimer;
		private byte[] mbytBuffer=new byte[65536];
		private Decoder mobjDecoder=Encoding.UTF8.GetDecoder();
		private StringBuilder mobjPending=new StringBuilder();
		private readonly object mobjSendLock=new object();
		private readonly object mobjReceiveLock=new object();

		/// <summary>
		/// The compressions a connection can be set to; only the plain stream is offered.
		/// </summary>
		public static SocketCompressionTypes[] GetCompressionTypes()
		{
			return new SocketCompressionTypes[]{new SocketCompressionTypes(Compression_Normal,COMPRESSION_NORMAL_NAME)};
		}

		public bool connect(string pstrServerAddress,string pstrSocketType)
		{
			return connect(pstrServerAddress,null,pstrSocketType);
		}

		/// <summary>
		/// TCP connects to pstrServerAddress. UDP sends to pstrServerAddress and receives on the port
		/// of pstrReceiveAddress (any free port when it is empty). MULTICAST joins the group
		/// pstrReceiveAddress (or pstrServerAddress when that is empty) and sends to
		/// pstrServerAddress. Returns ConnectedToServer; a failure is only traced.
		/// </summary>
		public bool connect(string pstrServerAddress,string pstrReceiveAddress,string pstrSocketType)
		{
			Close();
			mstrSocketType=(pstrSocketType==null || pstrSocketType.Trim().Length==0)?SOCKET_TYPE_TCP:pstrSocketType.Trim().ToUpper();
			try
			{
				if(mstrSocketType==SOCKET_TYPE_UDP)
				{
					mobjServerEndPoint=GetEndPoint(pstrServerAddress);
					mobjUdpClient=new XUDPClient(IsEmpty(pstrReceiveAddress)?0:GetEndPoint(pstrReceiveAddress).Port);
				}
				else if(mstrSocketType==SOCKET_TYPE_MULTICAST)
				{
					IPEndPoint objGroup=GetEndPoint(IsEmpty(pstrReceiveAddress)?pstrServerAddress:pstrReceiveAddress);
					mobjServerEndPoint=IsEmpty(pstrServerAddress)?null:GetEndPoint(pstrServerAddress);
					mobjUdpClient=new XUDPClient();
					mobjUdpClient.Client.SetSocketOption(SocketOptionLevel.Socket,SocketOptionName.ReuseAddress,true);
					mobjUdpClient.Client.Bind(new IPEndPoint(IPAddress.Any,objGroup.Port));
					mobjUdpClient.JoinMulticastGroup(objGroup.Address);
				}
				else
				{
					IPEndPoint objServer=GetEndPoint(pstrServerAddress);
					mobjTcpClient=new TcpClient(objServer.AddressFamily);
					mobjTcpClient.Connect(objServer);
					mobjStream=mobjTcpClient.GetStream();
				}
				mblnConnectedToServer=true;
				RestartHeartBeat();
			}
			catch(Exception e)
			{
				Debug.WriteLine("Error in SocketHelper.connect to "+pstrServerAddress+" : "+e.Message);
				Close();
			}
			return mblnConnectedToServer;
		}

		public bool ConnectedToServer
		{
			get{return mblnConnectedToServer;}
		}

		/// <summary>
		/// Set by the caller once its market-watch subscriptions have gone out on this socket.
		/// </summary>
		public bool MarketWatchSent
		{
			get{return mblnMarketWatchSent;}
			set{mblnMarketWatchSent=value;}
		}

		/// <summary>
		/// "TCP", "UDP" or "MULTICAST".
		/// </summary>
		public string SocketType
		{
			get{return mstrSocketType;}
		}

		/// <summary>
		/// The heartbeat line sent every sleepTime milliseconds while connected; nothing is sent
		/// while either is unset.
		/// </summary>
		public string message
		{
			get{return mstrMessage;}
			set{mstrMessage=value;RestartHeartBeat();}
		}

		public int sleepTime
		{
			get{return mintSleepTime;}
			set{mintSleepTime=value;RestartHeartBeat();}
		}

		/// <summary>
		/// Sends one line; an LF is added unless it ends with one. Returns false when not
		/// connected, or when sending failed (a TCP failure also ends the connection).
		/// </summary>
		public bool send(string pstrMessage)
		{
			if(!mblnConnectedToServer || pstrMessage==null)
				return false;
			if(!pstrMessage.EndsWith("\n"))
				pstrMessage+="\n";
			byte[] bytMessage=Encoding.UTF8.GetBytes(pstrMessage);
			try
			{
				lock(mobjSendLock)
				{
					if(mobjStream!=null)
						mobjStream.Write(bytMessage,0,bytMessage.Length);
					else if(mobjUdpClient!=null && mobjServerEndPoint!=null)
						mobjUdpClient.Send(bytMessage,bytMessage.Length,mobjServerEndPoint);
					else
						return false;
				}
				return true;
			}
			catch(Exception e)
			{
				Debug.WriteLine("Error in SocketHelper.send : "+e.Message);
				if(mobjStream!=null)
					Close();
				return false;
			}
		}

		/// <summary>
		/// Waits up to a second for data and raises MessageArrived for every line it completes;
		/// text after the last LF waits for the next call. Returns the number of messages raised.
		/// A connection closed by the server, or a failed read, ends the connection.
		/// </summary>
		public int receive()
		{
			int intMessages=0;
			lock(mobjReceiveLock)
			{
				// stop or connect on another thread may close these under a waiting read.
				TcpClient objTcpClient=mobjTcpClient;
				NetworkStream objStream=mobjStream;
				XUDPClient objUdpClient=mobjUdpClient;
				try
				{
					Socket objSocket=(objTcpClient!=null)?objTcpClient.Client:(objUdpClient!=null?objUdpClient.Client:null);
					if(!mblnConnectedToServer || objSocket==null || !objSocket.Poll(RECEIVE_WAIT,SelectMode.SelectRead))
						return 0;
					if(objStream!=null)
					{
						int intRead=objStream.Read(mbytBuffer,0,mbytBuffer.Length);
						if(intRead==0)
						{
							if(objStream==mobjStream)
								Close();
							return 0;
						}
						intMessages=RaiseMessages(mbytBuffer,intRead);
					}
					else
					{
						IPEndPoint objFrom=null;
						byte[] bytData=objUdpClient.Receive(ref objFrom);
						intMessages=RaiseMessages(bytData,bytData.Length);
					}
				}
				catch(Exception e)
				{
					// Only a failure of the connection still in use is an error and ends it.
					if(mblnConnectedToServer && objStream==mobjStream && objUdpClient==mobjUdpClient)
					{
						Debug.WriteLine("Error in SocketHelper.receive : "+e.Message);
						Close();
					}
				}
			}
			return intMessages;
		}

		/// <summary>
		/// Set to true, closes the connection and stops the heartbeat; connect opens it again.
		/// Reads true while the socket is not connected.
		/// </summary>
		public bool stop
		{
			get { return !mblnConnectedToServer; }
			set { if(value) Close(); }
		}

		private void Close()
		{
			mblnConnectedToServer=false;
			mblnMarketWatchSent=false;
			if(mobjHeartBeatTimer!=null)
			{
				mobjHeartBeatTimer.Dispose();
				mobjHeartBeatTimer=null;
			}
			try
			{
				if(mobjStream!=null)
					mobjStream.Close();
				if(mobjTcpClient!=null)
					mobjTcpClient.Close();
				if(mobjUdpClient!=null)
					mobjUdpClient.Close();
			}
			catch(Exception e)
			{
				Debug.WriteLine("Error in SocketHelper.stop : "+e.Message);
			}
			mobjStream=null;
			mobjTcpClient=null;
			mobjUdpClient=null;
			mobjServerEndPoint=null;
			mobjPending.Length=0;
			mobjDecoder.Reset();
		}

		private int RaiseMessages(byte[] pbytData,int pintLength)
		{
			int intMessages=0;
			char[] chrData=new char[mobjDecoder.GetCharCount(pbytData,0,pintLength)];
			mobjDecoder.GetChars(pbytData,0,pintLength,chrData,0);
			mobjPending.Append(chrData);
			string strPending=mobjPending.ToString();
			int intStart=0;
			int intEnd=strPending.IndexOf('\n');
			while(intEnd>=0)
			{
				string strLine=strPending.Substring(intStart,intEnd-intStart).TrimEnd('\r');
				if(strLine.Length>0)
				{
					if(SocketMessagesCollection.LogSocketMessages)
						SocketMessagesCollection.AddMessagesToArrayList(strLine);
					if(MessageArrived!=null)
						MessageArrived(this,new MessageArrivedEventArgs(strLine));
					intMessages++;
				}
				intStart=intEnd+1;
				intEnd=strPending.IndexOf('\n',intStart);
			}
			mobjPending.Remove(0,intStart);
			return intMessages;
		}

		private void RestartHeartBeat()
		{
			if(mobjHeartBeatTimer!=null)
			{
				mobjHeartBeatTimer.Dispose();
				mobjHeartBeatTimer=null;
			}
			if(mblnConnectedToServer && !IsEmpty(mstrMessage) && mintSleepTime>0)
				mobjHeartBeatTimer=new Timer(new TimerCallback(SendHeartBeat),null,mintSleepTime,mintSleepTime);
		}

		private void SendHeartBeat(object pobjState)
		{
			send(mstrMessage);
		}

		/// <summary>
		/// "host:port" to an end point; a host name resolves to its first IPv4 address when it has
		/// one.
		/// </summary>
		private static IPEndPoint GetEndPoint(string pstrAddress)
		{
			int intColon=pstrAddress.LastIndexOf(':');
			string strHost=pstrAddress.Substring(0,intColon).Trim();
			int intPort=int.Parse(pstrAddress.Substring(intColon+1).Trim());
			IPAddress objAddress;
			if(!IPAddress.TryParse(strHost,out objAddress))
			{
				IPAddress[] objAddresses=Dns.GetHostAddresses(strHost);
				objAddress=objAddresses[0];
				foreach(IPAddress objCandidate in objAddresses)
				{
					if(objCandidate.AddressFamily==AddressFamily.InterNetwork)
					{
						objAddress=objCandidate;
						break;
					}
				}
			}
			return new IPEndPoint(objAddress,intPort);
		}

		private static bool IsEmpty(string pstrValue)
		{
			return pstrValue==null || pstrValue.Trim().Length==0;
		}
	}
}
