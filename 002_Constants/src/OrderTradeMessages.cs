using System;

namespace Constants
{
    /// <summary>
    /// Column names of the OrderTradeMessages table of the local database, each prefixed "OTM".
    /// </summary>
    public class OrderTradeMessages
    {
        public static String f_OTMID = "OTMID";
        public static String f_OTMUSBackOfficeId = "OTMUSBackOfficeId";
        public static String f_OTMExchangeId = "OTMExchangeId";
        public static String f_OTMMarketId = "OTMMarketId";
        public static String f_OTMSegmentId = "OTMSegmentId";
        public static String f_OTMBuySell = "OTMBuySell";
        public static String f_OTMMessageType = "OTMMessageType";
        public static String f_OTMMessage = "OTMMessage";
        public static String f_OTMRowState = "OTMROWSTATE";
    }
}
