/*
 * Holds UAM-prefixed key strings for a user-alert message record: user, user name, exchange,
 * segment, market, buy/sell side, message type and text. It also holds audit columns and a
 * parameter count.
 */
using System;

namespace Constants
{	
	public class UserAlertMessageBean
	{
		public static String f_Id = "UAMID";
		public static String f_UsId = "UAMUSID";
		public static String f_UserName = "UAMUSERNAME";
		public static String f_ExchangeId = "UAMEXID";
		public static String f_SegmentId = "UAMSGID";
		public static String f_MarketId = "UAMMKTID";
		public static String f_BuySell = "UAMBuySell";
		public static String f_MessageType = "UAMMessageType";
		public static String f_Message = "UAMMessage";
		public static String f_CreatedBy = "UAMCreatedBy";
		public static String f_CreatedAt = "UAMCreatedAt";
		public static String f_LastUpdatedBy = "UAMLastUpdatedBy";
		public static String f_LastUpdatedAt = "UAMLastUpdatedAt";
		public static String f_Field1 = "UAMFIELD1";
		public static String f_Field2 = "UAMFIELD2";
		public static String f_Field3 = "UAMFIELD3";
		public static String f_Field4 = "UAMFIELD4";
		public static String f_RowState = "UAMROWSTATE";
		/// <summary>
		/// This is a hand-set literal and does not track how many f_ fields the class declares.
		/// </summary>
		public static int NUMBER_OF_USERALERTMESSAGE_PARAMETERS = 16;
	}
}
