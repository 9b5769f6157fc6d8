using System;
namespace SocketConnection
{
	/// <summary>
	/// Carries one message (one line, without its LF) received from the server.
	/// </summary>
	public class MessageArrivedEventArgs:EventArgs
	{
		private string mstrMessageString;
		public MessageArrivedEventArgs(string pstrMessageString)
		{
			mstrMessageString=pstrMessageString;
		}
		public string MessageString
		{
			get{return mstrMessageString;}
		}
	}
}
