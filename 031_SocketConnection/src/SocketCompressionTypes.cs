namespace SocketConnection
{
	/// <summary>
	/// One stream compression a connection can use: the code saved in the settings and the name
	/// shown to the user.
	/// </summary>
	public class SocketCompressionTypes
	{
		private string mstrCompressionType;
		private string mstrCompressionTypeName;
		public SocketCompressionTypes(string pstrCompressionType,string pstrCompressionTypeName)
		{
			mstrCompressionType=pstrCompressionType;
			mstrCompressionTypeName=pstrCompressionTypeName;
		}
		public string CompressionType
		{
			get{return mstrCompressionType;}
		}
		public string CompressionTypeName
		{
			get{return mstrCompressionTypeName;}
		}
	}
}
