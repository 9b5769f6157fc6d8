/*
 * Holds process-wide static tables: arrived messages grouped by the integer code before their
 * first pipe, and lookups parsed from comma-separated files in the startup folder. The file
 * readers build a new table on each call that opens the file. They send errors to the console and
 * return whatever was parsed. The logging flag is read from app config once.
 */
using System;
using System.Collections;
using System.IO;
using System.Configuration;
using System.Diagnostics;
using System.Windows.Forms;
namespace SocketConnection
{
	public class SocketMessagesCollection
	{
		/// <summary>
		/// Maps an integer code to an ArrayList of whole message strings in arrival order; it is
		/// never reassigned, so references handed out stay live.
		/// </summary>
		private static Hashtable mobjMessagesHash=new Hashtable();
		private static Hashtable mobjColumnHeaderHash;
		private static Hashtable mobjMessageFileHash;
		/// <summary>
		/// The static initializer runs the config read once; LogSocketMessages returns this cached
		/// value, so later config edits go unseen.
		/// </summary>
		private static bool mblnSocketMessagesLog=SocketMessagesLog();
		public static bool LogSocketMessages
		{
			get{return mblnSocketMessagesLog;}
		}
		public static Hashtable ReadMessageCodeFiles()
		{
			StreamReader sr;
			string ReadLine,str;
			string filename="\\MessageCodes.txt";
			str=Application.StartupPath.ToString();
			str+=filename;
			try
			{
				if (str.Length>0)
				{
					sr=new StreamReader(str);
					int MessageCode;
					string MessageTitle;
					string [] strArr;
					Char []charArr ={','};
					// The old table is replaced only after the file opens; if opening fails, the
					// earlier table (null on the first call) is returned.
					mobjMessageFileHash=new Hashtable();
					while(true)
					{
						if((ReadLine=sr.ReadLine())==null)
							break;
						strArr=ReadLine.Split(charArr);
						// Lines with fewer than two fields, blank ones included, are skipped.
						// Example: "7, Login Reply" maps 7 to "Login Reply".
						if(strArr.Length>=2)
						{
							// A non-numeric or out-of-Int16 code throws and ends the read with the
							// entries so far; for repeated codes the first title wins.
							MessageCode=Convert.ToInt16(strArr[0].Trim());
							MessageTitle=strArr[1].Trim();
							if(!mobjMessageFileHash.ContainsKey(MessageCode))
								mobjMessageFileHash.Add(MessageCode,MessageTitle);
						}
					}
				}
			}
			catch(Exception e)
			{
				Console.WriteLine(e.Message.ToString());
			}
			return mobjMessageFileHash;
		}
		/// <summary>
		/// Hands back the shared table itself, so callers see later additions.
		/// </summary>
		public static Hashtable ReadArrivedMessages()
		{
			Hashtable objhash=null;
			try
			{
				objhash=mobjMessagesHash;
			}
			catch(Exception e)
			{
				Console.WriteLine(e.Message.ToString());
				return mobjMessagesHash;
			}
			return objhash;
		}
		public static Hashtable ReadColumnHeaderFiles()
		{
			ArrayList  objclassarray=new ArrayList();
			Hashtable objColumnHeaderHash=null;
			StreamReader sr;
			string ReadLine,str;
			string filename="\\ColumnHeaders.txt";
			str=Application.StartupPath.ToString();
			str+=filename;
			try
			{
				if (str.Length>0)
				{
					sr=new StreamReader(str);
					mobjColumnHeaderHash=new Hashtable();
					while(true)
					{
						int MessageCode,ColumnNumber;
						string ColumnHeader;
						string [] strArr;
						Char []charArr ={','};
						if((ReadLine=sr.ReadLine())==null)
							break;
						// Every non-blank line needs three comma fields; a shorter one throws and
						// stops reading, keeping what was parsed.
						if(ReadLine.Trim().Length>0)
						{
							strArr=ReadLine.Split(charArr);
							MessageCode=Convert.ToInt16(strArr[0].Trim());
							ColumnNumber=Convert.ToInt16(strArr[1].Trim());
							ColumnHeader=strArr[2].Trim();
							// Builds code to (column to header); "5,2,Price" gives outer[5][2] =
							// "Price", and a repeated column keeps its first header.
							if(mobjColumnHeaderHash.ContainsKey(MessageCode))
							{
								objColumnHeaderHash=(Hashtable)mobjColumnHeaderHash[MessageCode];
								if(!objColumnHeaderHash.ContainsKey(ColumnNumber))
								 objColumnHeaderHash.Add(ColumnNumber,ColumnHeader);
							}
							else
							{
							 objColumnHeaderHash=new Hashtable();
							 objColumnHeaderHash.Add(ColumnNumber,ColumnHeader);
							 mobjColumnHeaderHash.Add(MessageCode,objColumnHeaderHash);
							}
							
						}
					}
				}
			}
			catch(Exception e)
			{
				Console.WriteLine(e.Message.ToString());
			}
			return mobjColumnHeaderHash;
		}
		public static void PrintHashTableMessages(int pintMessageCode)
		{
			
			if(mobjMessagesHash.Count>0)
			{
				if(mobjMessagesHash.ContainsKey(pintMessageCode))
				{
					ArrayList objarray=(ArrayList)mobjMessagesHash[pintMessageCode];
					if(objarray.Count>0)
					{
						for(int i=0;i<objarray.Count;i++)
							Console.WriteLine("Line From  Socket Collection "+objarray[i]);
					}
				}
			}
		}
		public static ArrayList GetAllKeys()
		{
			ArrayList arrayKeys=new ArrayList();
			System.Collections.ICollection keyCollection=mobjMessagesHash.Keys;
			foreach(int key in keyCollection)
				arrayKeys.Add(key);
			return arrayKeys;
		}
		public static Hashtable GetSocketMessages()
		{
			// Returns null rather than an empty table, so callers must test for null.
			if(mobjMessagesHash.Count>0)
				return mobjMessagesHash;
			else
				return null;
		}
		public static void AddMessagesToArrayList(string pstrMessage)
		{
			try
			{
			int ind;
			ind=pstrMessage.IndexOf("|",0);
			int intMessageCode;
			// A missing pipe (-1) or leading pipe (0) drops the message; "12|data" is stored whole
			// under 12, and a non-numeric prefix throws and is discarded.
			if(ind>0)
			{
				intMessageCode=Convert.ToInt16((pstrMessage.Substring(0,ind)).Trim());
				if(!mobjMessagesHash.ContainsKey(intMessageCode))
				{
					ArrayList objarray=new ArrayList();
					objarray.Add(pstrMessage);
					mobjMessagesHash.Add(intMessageCode,objarray);
				}
				else
				{
					ArrayList objarray=(ArrayList)mobjMessagesHash[intMessageCode];
					objarray.Add(pstrMessage);
				}
			}
			}
			catch(Exception e)
			{
				Console.WriteLine(e.Message.ToString());
				return;
			}
		}
		public static bool SocketMessagesLog()
		{
			
			bool RespLogging=false;
			try
			{
				AppSettingsReader appRead=new	AppSettingsReader();
				// A missing key or non-bool value throws, and the catch falls back to false.
				RespLogging=(bool)appRead.GetValue("SocketMessagesLog",RespLogging.GetType());
			}
			catch(Exception e)
			{
				Debug.Write ("Exception in RequestResponse logging"+e.Message);
				RespLogging=false;
			}
			return RespLogging;
		}
	}
}
