using System;

namespace Constants
{
    /// <summary>
    /// Request names for the scrolling trade ticker.
    /// </summary>
    public class Ticker
    {
        public static String GROUP_ID = "GroupId";
        public static String TICKER_EXCHANGE = "ExchangeId";
        public static String TICKER_SEGMENT = "SegmentId";
        public static String SERVLET_NAME_NORVEVO_TICKER = "NORVEVOTicker";
        /// <summary>
        /// Pause in milliseconds between two ticker requests.
        /// </summary>
        public static long TICKER_REQUEST_DELAY = 5000;
    }
}
