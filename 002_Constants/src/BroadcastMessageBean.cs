/*
 * Maps broadcast message fields to column names. The first group covers routing (table name,
 * direction, source, destination, segment), instrument identity through three token columns and
 * symbol data, message type and timestamps, alpha, transaction and error codes, branch and broker
 * numbers, the message text, audit columns and spare fields. A second group adds user, exchange,
 * market, segment, side and login-id columns. URL_BROADCAST_SERVLET gives the servlet path.
 */
using System;

namespace Constants
{
    public class BroadcastMessageBean
    {
        public static String f_Id = "BMID";
        public static String f_MessageId = "BMMessageId";
        public static String f_TableName = "BMTableName";
        public static String f_Direction = "BMDirection";
        public static String f_Source = "BMSource";
        public static String f_Destination = "BMDestination";
        public static String f_Segment = "BMSegment";
        public static String f_NorvevoToken = "BMNSEToken";
        public static String f_BseToken = "BMBSEToken";
        public static String f_Token = "BMToken";
        public static String f_IsIn = "BMISIN";
        public static String f_InstrumentType = "BMInstrumentType";
        public static String f_Symbol = "BMSymbol";
        public static String f_Series = "BMSeries";
        public static String f_ExpiryDate = "BMExpiryDate";
        public static String f_StrikePrice = "BMStrikePrice";
        public static String f_OptionType = "BMOptionType";
        public static String f_MessageType = "BMMessageType";
        public static String f_Type = "BMType";
        /// <summary>
        /// f_TimeStamp, f_Timestamp1 and f_Timestamp2 differ only in case and suffix, and each maps
        /// to its own column.
        /// </summary>
        public static String f_TimeStamp = "BMTimestamp";
        public static String f_LogTime = "BMLogTime";
        public static String f_AlphaChar = "BMAlphaChar";
        public static String f_TransactionCode = "BMTransactionCode";
        public static String f_ErrorCode = "BMErrorCode";
        public static String f_Timestamp1 = "BMTimestamp1";
        public static String f_Timestamp2 = "BMTimestamp2";
        public static String f_BranchId = "BMBranchId";
        public static String f_BrokerNumber = "BMBrokerNumber";
        public static String f_ActionCode = "BMActionCode";
        public static String f_Message = "BMMessage";
        public static String f_CreatedBy = "BMCreatedBy";
        public static String f_CreatedAt = "BMCreatedAt";
        public static String f_LastUpdatedBy = "BMLastUpdatedBy";
        public static String f_LastUpdatedAt = "BMLastUpdatedAt";
        public static String f_Field1 = "BMFIELD1";
        public static String f_Field2 = "BMFIELD2";
        public static String f_Field3 = "BMFIELD3";
        public static String f_Field4 = "BMFIELD4";
        public static String f_RowState = "BMROWSTATE";

        /// <summary>
        /// Counts the 39 fields declared above it, from f_Id to f_RowState. The eight string fields
        /// declared after it are outside that count.
        /// </summary>
        public static int NUMBER_OF_BROADCASTMESSAGE_PARAMETERS = 39;

        public static string f_USID = "BMUSID";
        public static string f_USBackOfficeId = "BMUSBackOfficeId";
        /// <summary>
        /// From here on the column text starts with MB, not the BM used above and in f_USID and
        /// f_USBackOfficeId, so lookups must use the exact text.
        /// </summary>
        public static string f_ExchangeId = "MBExchangeId";
        public static string f_MarketId = "MBMarketId";
        public static string f_SegmentId = "MBSegmentId";
        public static string f_BuySell = "MBBuySell";
        public static string f_CreatedByLoginId = "MBCreatedByLoginId";
        public static string f_LastUpdatedByLoginId = "MBLastUpdatedByLoginId";

        /// <summary>
        /// Starts with a slash, like the URL_ paths in AccesscontrolConstants and AlertsConstants.
        /// </summary>
        public static String URL_BROADCAST_SERVLET = "/BroadcastServlet";
    }
}
