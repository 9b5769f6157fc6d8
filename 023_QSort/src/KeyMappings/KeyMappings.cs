/*
 * Represents one keyboard shortcut as an ISortable record: an action id, Alt, Ctrl and Shift
 * flags, and a key value. parse reads a line of the form id|alt|ctrl|shift|key with Y or N flags,
 * and serialize writes the same layout back, so a line such as 3|N|Y|N|65 comes back unchanged.
 * getSortNode offers two keys, KEYSTROKE and ID, for the cache's trees. Action, getAction and
 * NumberOfActions turn an id into an action name through the mKeyIds table.
 */
using System;
using QSort;

namespace KeyMappings
{
	public class KeyMappings : ISortable
	{
		#region Enums and Constants
		const string RECORD_SEPARATOR = "\n";
		const string FIELD_SEPARATOR = "|";
		const string SUB_FIELD_SEPARATOR = "~";

		const string BUY = "Buy";
		const string SELL = "Sell";
		const string PLACE_TWO_LEGGED_ORDER = "Place Two legged Order";
		const string PLACE_THREE_LEGGED_ORDER = "Place Three legged Order";
		const string PLACE_BUTTERFLY_ORDER = "Place Butterfly Order";
		const string PLACE_SPREAD_ORDER = "Place Spread Order";
		const string PLACE_ARBITRAGE_ORDER_ACROSS_EXCHANGE = "Place Arbitrage Order across Exchange";
		const string PLACE_ARBITRAGE_ORDER_ACROSS_SEGMENTS = "Place Arbitrage Order across Segments";
		const string VIEW_OUTSTANDING_ORDERS = "View Outstanding Orders";
		const string ADD_SECURITY_TO_MARKET_WATCH = "Add Security to Market Watch";
		const string VIEW_TRADES = "View Trades";
		const string VIEW_ORDERS_AND_TRADES = "View Orders and Trades";
		const string VIEW_ACTIVITY_LOG = "View Activity Log";
		const string VIEW_MARKET_BY_PRICE = "View Market By Price";
		const string VIEW_TRADE_SUMMARY = "View Trade Summary";
		const string VIEW_RISK_POSITION = "View Risk Position";
		const string VIEW_ORDER_AND_TRADE_MESSAGES = "View Order and Trade Messages";
		const string VIEW_BROADCAST_MESSAGES = "View Broadcast Messages";
		const string VIEW_ADMIN_MESSAGES = "View Admin Messages";
		const string VIEW_ALERT_MESSAGES = "View Alert Messages";
		const string SET_COLORS = "Set Colors";
		const string OPEN_MARKET_WATCH = "Open Market Watch";
		const string CLOSE_MARKET_WATCH = "Close Market Watch";
		const string MARKET_MOVEMENT = "Market Movement";
		const string SECURITY_DETAILS = "Security Details";
		const string FNO_BUY = "Fno Buy";
		const string FNO_SELL = "Fno Sell";
		const string QUICK_MARKET_WATCH = "Quick Market Watch";
		const string LIST_RELATED_CONTRACTS = "List Related Contracts";
		const string HELP = "Help";
		const string SELECT_COLUMNS_FOR_SCREEN = "Select Columns for Screen";
		const string CREATE_NEW_MARKET_WATCH = "Create New_Market Watch";
		const string SEARCH_SYMBOL = "Search Symbol";

		#endregion

		#region Private Members
		/// <summary>
		/// A position in this array is the action id stored in files, so reordering or inserting
		/// entries changes what every saved id means.
		/// </summary>
		private string[] mKeyIds = { 
							 BUY,
							 SELL,
							 PLACE_TWO_LEGGED_ORDER,
							 PLACE_THREE_LEGGED_ORDER,
							 PLACE_BUTTERFLY_ORDER,
							 PLACE_SPREAD_ORDER,
							 PLACE_ARBITRAGE_ORDER_ACROSS_EXCHANGE,
							 PLACE_ARBITRAGE_ORDER_ACROSS_SEGMENTS,
							 VIEW_OUTSTANDING_ORDERS,
							 ADD_SECURITY_TO_MARKET_WATCH,
							 VIEW_TRADES,
							 VIEW_ORDERS_AND_TRADES,
							 VIEW_ACTIVITY_LOG,
							 VIEW_MARKET_BY_PRICE,
							 VIEW_TRADE_SUMMARY,
							 VIEW_RISK_POSITION,
							 VIEW_ORDER_AND_TRADE_MESSAGES,
							 VIEW_BROADCAST_MESSAGES,
							 VIEW_ADMIN_MESSAGES,
							 VIEW_ALERT_MESSAGES,
							 SET_COLORS,
							 MARKET_MOVEMENT,
							 CLOSE_MARKET_WATCH,
							 MARKET_MOVEMENT	,
							 SECURITY_DETAILS,
							 HELP,
							 SELECT_COLUMNS_FOR_SCREEN,
							 FNO_BUY,
							 FNO_SELL,
							 QUICK_MARKET_WATCH,
							 LIST_RELATED_CONTRACTS,
							 OPEN_MARKET_WATCH,
							 CREATE_NEW_MARKET_WATCH,
							 SEARCH_SYMBOL
		};
		#endregion

		#region Property Members
		private bool mAlt;
		private bool mCtrl;
		private bool mShift;
		private int mId;
		private int mKeyValue;
		private int mPosition;
		#endregion

		#region Properties
		public bool Alt
		{
			get { return mAlt; }
			set { mAlt = value; }
		}
		public bool Ctrl
		{
			get { return mCtrl; }
			set { mCtrl = value; }
		}

		public bool Shift
		{
			get { return mShift; }
			set { mShift = value; }
		}

		public int Id
		{
			get { return mId; }
			set { mId = value; }
		}

		/// <summary>
		/// Throws IndexOutOfRangeException when Id falls outside the table; Id 3 gives "Place Three
		/// legged Order".
		/// </summary>
		public string Action
		{
			get { return mKeyIds[mId]; }
		}

		public int KeyValue
		{
			get { return mKeyValue; }
			set { mKeyValue = value; }
		}

		public int Position
		{
			get { return mPosition; }
			set { mPosition = value; }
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

		public KeyMappings(string pBuffer)
		{
			parse(pBuffer);
		}

		public KeyMappings()
		{

		}

		public void parse(string pBuffer)
		{
			string[] lstrSplit;
			char[] lCDArray = { '|' };
			lstrSplit = pBuffer.Split(lCDArray);
			// Exactly five fields are required. A ParseException here, or a FormatException from
			// int.Parse below, makes the cache count the line as invalid.
			if (lstrSplit.Length != 5)
				throw new ParseException("Error parsing for KeyMapping from " + pBuffer + ".No value found for Blue.");

			// Only Y or y sets a flag; any other text, including N, leaves the flag as it was,
			// which is false on a new instance.
			if (lstrSplit[1].Equals("Y") || lstrSplit[1].Equals("y"))
				mAlt = true;

			if (lstrSplit[2].Equals("Y") || lstrSplit[2].Equals("y"))
				mCtrl = true;

			if (lstrSplit[3].Equals("Y") || lstrSplit[3].Equals("y"))
				mShift = true;

			// Spaces are trimmed around the numbers but not around the flags, so " Y" does not set
			// a flag.
			mKeyValue = int.Parse(lstrSplit[4].Trim());
			mId = int.Parse(lstrSplit[0].Trim());
		}

		/// <summary>
		/// Writes the flags as Y or N in the order parse reads them, so the output parses back to
		/// the same values.
		/// </summary>
		public string serialize()
		{
			string line = "";

			line = this.mId + "|";
			if (mAlt)
				line += "Y" + "|";
			else
				line += "N" + "|";
			if (mCtrl)
				line += "Y" + "|";
			else
				line += "N" + "|";

			if (mShift)
				line += "Y" + "|";
			else
				line += "N" + "|";

			line += this.mKeyValue;

			return line;
		}

		/// <summary>
		/// Index names are case-insensitive, and an unknown name returns null. Position is copied
		/// from mPosition, so it must be set before this is called.
		/// </summary>
		public SortNode getSortNode(String pIndex)
		{
			SortNode lSortNode = null;
			switch (pIndex.ToUpper())
			{
				// Joins the three flags and the key with '~', so Ctrl with key 65 gives N~Y~N~65,
				// and each combination of modifiers and key gets its own string.
				case "KEYSTROKE":
					lSortNode = new SortNode();
					if (mAlt)
						lSortNode.StringKeyValue += "Y" + "~";
					else
						lSortNode.StringKeyValue += "N" + "~";
					if (mCtrl)
						lSortNode.StringKeyValue += "Y" + "~";
					else
						lSortNode.StringKeyValue += "N" + "~";
					if (mShift)
						lSortNode.StringKeyValue += "Y" + "~";
					else
						lSortNode.StringKeyValue += "N" + "~";
					lSortNode.StringKeyValue += mKeyValue;
					lSortNode.Position = mPosition;
					break;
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

		public int NumberOfActions()
		{
			return mKeyIds.Length;
		}

		/// <summary>
		/// Throws for an index outside 0..NumberOfActions()-1, which is the range callers should
		/// loop over.
		/// </summary>
		public string getAction(int pIndex)
		{
			return mKeyIds[pIndex];
		}

	}
}
