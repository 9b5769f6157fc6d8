/*
 * Gathers the TR-prefixed key strings for a trade record, together with a parameter count and the
 * names used for trade-editing and trade-to-delivery requests. The values are public static and
 * not readonly, so they can be reassigned at run time and every reader sees the change. Several
 * members share a value, or differ from another only by letter case. This matters wherever these
 * strings are compared or used as keys.
 */
using System;

namespace Constants
{
	public class TradeBean
	{
		public static String f_Id = "TRID";
		public static String f_TableName = "TRTableName";
		public static String f_Direction = "TRDirection";
		public static String f_Source = "TRSource";
		public static String f_Destination = "TRDestination";
		public static String f_Segment = "TRSegment";
		public static String f_NorvevoToken = "TRNSEToken";
		public static String f_BseToken = "TRBSEToken";
		public static String f_Token = "TRToken";
		public static String f_Isin = "TRISIN";
		public static String f_InstrumentType = "TRInstrumentType";
		public static String f_Symbol = "TRSymbol";
		public static String f_Series = "TRSeries";
		public static String f_ExpiryDate = "TRExpiryDate";
		public static String f_StrikePrice = "TRStrikePrice";
		public static String f_OptionType = "TROptionType";
		public static String f_MessageType = "TRMessageType";
		public static String f_Type = "TRType";
		/// <summary>
		/// The value spells Timestamp with a lower-case s, unlike the member name, so a key typed
		/// by hand from the member name would not match exactly.
		/// </summary>
		public static String f_TimeStamp = "TRTimestamp";
		public static String f_LogTime = "TRLogTime";
		public static String f_AlphaChar = "TRAlphaChar";
		public static String f_TransactionCode = "TRTransactionCode";
		public static String f_ErrorCode = "TRErrorCode";
		public static String f_TimeStamp1 = "TRTimestamp1";
		public static String f_TimeStamp2 = "TRTimestamp2";
		public static String f_UsId = "TRUSID";
		public static String f_Number = "TRNumber";
		public static String f_BuySellindicator = "TRBuySellIndicator";
		public static String f_Volume = "TRVolume";
		public static String f_Price = "TRPrice";
		public static String f_OrderNumber = "TROrderNumber";
		public static String f_BrokerId = "TRBrokerId";
		public static String f_TraderId = "TRTraderId";
		public static String f_OrginalVolume = "TROrginalVolume";
		public static String f_OriginalDisclosedVolume = "TROriginalDisclosedVolume";
		public static String f_RemainingVolume = "TRRemainingVolume";
		public static String f_DisclosedVolumeRemaining = "TRDisclosedVolumeRemaining";
		public static String f_VolumeFilledToday = "TRVolumeFilledToday";
		public static String f_TradeTime = "TRTradeTime";
		public static String f_CounterOrderNumber = "TRCounterOrderNumber";
		public static String f_CounterBroker = "TRCounterBroker";
		public static String f_CreatedBy = "TRCreatedBy";
		public static String f_CreatedAt = "TRCreatedAt";
		public static String f_LastUpdatedBy = "TRLastUpdatedBy";
		public static String f_LastUpdatedAt = "TRLastUpdatedAt";
		public static String f_Field1 = "TRFIELD1";
		public static String f_Field2 = "TRFIELD2";
		public static String f_Field3 = "TRFIELD3";
		public static String f_Field4 = "TRFIELD4";
		public static String f_RowState = "TRROWSTATE";
		/// <summary>
		/// This value differs from f_USBackOfficeId only in the case of one letter. Any
		/// case-insensitive comparison or dictionary treats the two as the same key.
		/// </summary>
		public static String f_BackOfficeId = "TRUsBackOfficeId";
		public static String f_OldBackOfficeId = "TROldUsBackOfficeId";
		public static String f_ParticipantCode = "TRParticipantCode";
		public static String f_OldParticipantCode = "TROldParticipantCode";
		public static String f_BookType = "TRBookType";
		/// <summary>
		/// This is a fixed literal, not a count of the fields declared in this class, and it does
		/// not change when members are added.
		/// </summary>
		public static int NUMBER_OF_TRADE_PARAMETERS = 50;
		public static String URL_CHANGE_TRADE_FOR_DELIVERY = "ChangeTradeForDelivery";
		/// <summary>
		/// URL_CHANGE_TRADE_FOR_DELIVERY, URL_APPROVAL and URL_DISAPPROVAL all hold the same
		/// string. Comparing a request name against them cannot tell the three apart.
		/// </summary>
		public static String URL_APPROVAL = "ChangeTradeForDelivery";
		public static String URL_DISAPPROVAL = "ChangeTradeForDelivery";
		public static String TRADETODELIVERY = "TradeToDelivery";
		public static String SERVLET_NAME_PRE_EDIT_TRADE = "PreEditTrade";
		public static String SERVLET_NAME_EDIT_TRADE = "EditTrade";
		public static String f_Exchange = "TRExchange";
		public static String f_Market = "TRMarket";
		public static String f_CreatedByLoginId = "TRCreatedByLoginId";
		public static String f_LastUpdatedByLoginId = "TRLastUpdatedByLoginId";
		public static String f_AdminUsId = "TRAdminUsId";
		public static String f_AdminUSBackOfficeId = "TRAdminUSBackOfficeId";
		/// <summary>
		/// Unlike the other key strings here, this value has no TR prefix.
		/// </summary>
		public static String f_Identifier = "Identifier";
		public static String f_USBackOfficeId = "TRUSBackOfficeId";
		public static String f_ErrorMessage = "TRErrorMessage";

		public TradeBean()
		{
		}
	}
}
