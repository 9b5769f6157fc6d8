/*
 * Holds one numbered message text as an ISortable record, read from lines of the form id|text and
 * indexed only by ID, and GetCompleteMessage fills $n$ placeholders in the text with values the
 * caller supplies.
 */
using System;
using QSort;

namespace KeyMappings
{
	public class Message : ISortable
	{
		#region Enums and Constants
		const string RECORD_SEPARATOR = "\n";
		const string FIELD_SEPARATOR = "|";
		const string SUB_FIELD_SEPARATOR = "~";
		#endregion

		#region Properties
		private int mId;
		private string mMessageText;
		private int mPosition;

		public int Position
		{
			get { return mPosition; }
			set { mPosition = value; }
		}

		public Message()
		{

		}

		public int Id
		{
			get { return mId; }
		}

		public string MessageText
		{
			get { return mMessageText; }
		}

		public string RecordSeparator
		{
			get { return RECORD_SEPARATOR; }
		}

		public string FieldSeparator
		{
			get { return FIELD_SEPARATOR; }
		}
		#endregion
		public Message(string pBuffer)
		{
			parse(pBuffer);
		}

		public void parse(string pBuffer)
		{
			string[] lstrSplit;
			char[] lCDArray = { '|' };
			lstrSplit = pBuffer.Split(lCDArray);
			// Exactly two fields are required, so the text itself cannot contain '|'. Both fields
			// are trimmed, so serialize does not restore leading or trailing spaces.
			if (lstrSplit.Length != 2)
				throw new ParseException("Error parsing for Message from " + pBuffer + ".No value found for Blue.");

			mId = int.Parse(lstrSplit[0].Trim());
			mMessageText = lstrSplit[1].Trim();
		}

		public string serialize()
		{
			string line = "";
			line = this.mId + "|" + this.mMessageText;
			return line;
		}

		/// <summary>
		/// Only the ID index is supported, and any other name returns null. mPosition must be set
		/// before this is called.
		/// </summary>
		public SortNode getSortNode(String pIndex)
		{
			SortNode lSortNode = null;
			switch (pIndex.ToUpper())
			{
				case "ID":
					lSortNode = new SortNode();
					lSortNode.IntegerKeyValue = mId;
					lSortNode.Position = mPosition;
					break;
				default:
					break;
			}
			return lSortNode;
		}

		/// <summary>
		/// For example, "Order $0$ filled at $1$" with {"A1","100"} gives "Order A1 filled at 100".
		/// An index beyond the values drops that placeholder. A lone '$' with no closing '$' is
		/// kept along with the text after it, and text without '$' comes back whole. Empty or null
		/// values return an empty string.
		/// </summary>
		public string GetCompleteMessage(string[] pValues)
		{
			string lstrMessage = "";
			if (pValues != null)
			{
				if (pValues.Length > 0)
				{
					// i marks the next opening '$' and j the start of text not yet copied. Tracing
					// "Qty $0$" with {"5"}: "Qty " is copied, the digits between i=4 and j=6 give
					// index 0, "5" is appended, j moves to 7 and no '$' follows, so the result is
					// "Qty 5".
					int i = mMessageText.IndexOf("$");
					int j = 0;
					int replaceInd;
					while (i >= 0)
					{
						lstrMessage = lstrMessage + mMessageText.Substring(j, i - j);
						j = mMessageText.IndexOf("$", i + 1);
						if (j > 0)
						{
							// The text between the two '$' must be an integer, or int.Parse throws
							// a FormatException.
							replaceInd = int.Parse(mMessageText.Substring(i + 1, j - i - 1));
							if (replaceInd < pValues.Length)
								lstrMessage = lstrMessage + pValues[replaceInd];
							j = j + 1;
							i = mMessageText.IndexOf("$", j);
						}
						else
						{
							j = i;
							i = -1;
						}
					}
					if (j >= 0)
						lstrMessage = lstrMessage + mMessageText.Substring(j);
				}
			}			
			return lstrMessage;
		}
	}
}
