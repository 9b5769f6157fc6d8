/*
 * Mirrors TopGainerBean for top-loser records: the same set of key strings with a TL prefix in
 * place of TG, a parameter count and one servlet name. All members are public static and not
 * readonly, so a reassignment anywhere is seen by every reader.
 */
using System;

namespace Constants
{
	public class TopLoserBean
	{
		public static String f_Id = "TLID";
		public static String f_ExId = "TLEXID";
		public static String f_SegmentId = "TLSegmentId";
		public static String f_Market = "TLMarket";
		public static String f_Token = "TLToken";
		public static String f_NorvevoToken = "TLNSEToken";
		/// <summary>
		/// This member is spelled f_BseTtoken here but f_BseToken in TopGainerBean. Code that is
		/// switched between the two classes must change the member name as well as the class name.
		/// </summary>
		public static String f_BseTtoken = "TLBSEToken";
		public static String f_InstrumentName = "TLInstrumentName";
		public static String f_Symbol = "TLSymbol";
		public static String f_Series = "TLSeries";
		public static String f_ExpiryDate = "TLExpiryDate";
		public static String f_StrikePrice = "TLStrikePrice";
		public static String f_OptionType = "TLOptionType";
		public static String f_VolumeTradedToday = "TLVolumeTradedToday";
		public static String f_ValueTradedToday = "TLValueTradedToday";
		public static String f_AverageTradePrice = "TLAverageTradePrice";
		public static String f_LastTradePrice = "TLLastTradePrice";
		public static String f_OpenPrice = "TLOpenPrice";
		public static String f_ClosePrice = "TLClosePrice";
		public static String f_HighPrice = "TLHighPrice";
		public static String f_LowPrice = "TLLowPrice";
		public static String f_Day = "TLDay";
		public static String f_PercentageChangeInPrice = "TLPercentageChangeInPrice";
		public static String f_CreatedBy = "TLCreatedBy";
		public static String f_CreatedAt = "TLCreatedAt";
		public static String f_LastUpdatedBy = "TLLastUpdatedBy";
		public static String f_LastUpdatedAt = "TLLastUpdatedAt";
		public static String f_Field1 = "TLFIELD1";
		public static String f_Field2 = "TLFIELD2";
		public static String f_Field3 = "TLFIELD3";
		public static String f_Field4 = "TLFIELD4";
		public static String f_RowState = "TLROWSTATE";
		/// <summary>
		/// This is a hand-set literal, not derived from the fields above, so it has to be kept in
		/// step by hand when fields change.
		/// </summary>
		public static int NUMBER_OF_TOPLOSER_PARAMETERS = 31;
		public static String SERVLET_NAME_LIST_TOP_LOSERS = "ListTopLoser";

		public TopLoserBean()
		{
		}
	}
}
