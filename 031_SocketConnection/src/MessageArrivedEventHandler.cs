/*
 * Declares a void callback taking a sender and MessageArrivedEventArgs.
 */
namespace SocketConnection
{
	public delegate void MessageArrivedEventHandler(object pSender,MessageArrivedEventArgs pMessageArrivedEventArgs);
}
