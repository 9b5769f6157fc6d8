/*
 * Holds the key strings for a top-gainer record, each with a TG prefix, plus a parameter count and
 * one servlet name. Every member is public static and not readonly, so any code can reassign one,
 * and every reader sees the change for the rest of the process.
 */
using System;

namespace Constants
{
	public class TopGainerBean
	{
		public static String f_Id = "TGID";
		public static String f_ExId = "TGEXID";
		public static String f_SegmentId = "TGSegmentId";
		public static String f_Market = "TGMarket";
		public static String f_Token = "TGToken";
		public static String f_NorvevoToken = "TGNSEToken";
		public static String f_BseToken = "TGBSEToken";
		public static String f_InstrumentName = "TGInstrumentName";
		public static String f_Symbol = "TGSymbol";
		public static String f_Series = "TGSeries";
		public static String f_ExpiryDate = "TGExpiryDate";
		public static String f_StrikePrice = "TGStrikePrice";
		public static String f_OptionType = "TGOptionType";
		public static String f_VolumeTradedToday = "TGVolumeTradedToday";
		public static String f_ValueTradedToday = "TGValueTradedToday";
		public static String f_AverageTradePrice = "TGAverageTradePrice";
		public static String f_LastTradePrice = "TGLastTradePrice";
		public static String f_OpenPrice = "TGOpenPrice";
		public static String f_ClosePrice = "TGClosePrice";
		public static String f_HighPrice = "TGHighPrice";
		public static String f_LowPrice = "TGLowPrice";
		public static String f_Day = "TGDay";
		public static String f_PercentageChangeInPrice = "TGPercentageChangeInPrice";
		public static String f_CreatedBy = "TGCreatedBy";
		public static String f_CreatedAt = "TGCreatedAt";
		public static String f_LastUpdatedBy = "TGLastUpdatedBy";
		public static String f_LastUpdatedAt = "TGLastUpdatedAt";
		public static String f_Field1 = "TGFIELD1";
		public static String f_Field2 = "TGFIELD2";
		public static String f_Field3 = "TGFIELD3";
		public static String f_Field4 = "TGFIELD4";
		public static String f_RowState = "TGROWSTATE";
		/// <summary>
		/// This is a fixed literal, not a count of the f_ fields above. Adding or removing a field
		/// leaves it unchanged until someone edits it by hand.
		/// </summary>
		public static int NUMBER_OF_TOPGAINER_PARAMETERS = 31;
		public static String SERVLET_NAME_LIST_TOP_GAINERS = "ListTopGainer";

		/// <summary>
		/// The class has only static members, so an instance carries no state of its own.
		/// </summary>
		public TopGainerBean()
		{
		}
	}
}
