/*
 * Extends UdpClient so a receive timeout can be set at construction or later through the socket's
 * ReceiveTimeout option, and the bound local port read back.
 */
using System.Net;
using System.Net.Sockets;
namespace SocketConnection
{
	public class XUDPClient:UdpClient
	{
		public XUDPClient ( string pServerAddress,
			int pSocket,
			int pTimeOut):base(pServerAddress,pSocket)
		{
			// The timeout is in milliseconds; a blocking receive throws SocketException once it
			// elapses, and 0 waits indefinitely.
			base.Client.SetSocketOption(SocketOptionLevel.Socket,SocketOptionName.ReceiveTimeout,pTimeOut);
		}
		
		public XUDPClient ( string pServerAddress,
			int pSocket):base(pServerAddress,pSocket)
		{
			
		}
		
		public XUDPClient (int pLocalPort):base(pLocalPort)
		{
		}
		public XUDPClient (int pLocalPort,int pTimeOut):base(pLocalPort)
		{ 
			base.Client.SetSocketOption(SocketOptionLevel.Socket,SocketOptionName.ReceiveTimeout,pTimeOut);
		}
		public XUDPClient (IPEndPoint pIPEndPoint):base(pIPEndPoint)
		{
		}
		public XUDPClient():base()
		{
		}
		public void setReceiveTimeOut(int pTimeOutInterval)
		{
			base.Client.SetSocketOption(SocketOptionLevel.Socket,SocketOptionName.ReceiveTimeout,pTimeOutInterval);
		}
		public int getLocalPort()
		{
			IPEndPoint objIPEndPoint = (IPEndPoint)this.Client.LocalEndPoint;
			return objIPEndPoint.Port; 
		}
	}
}
