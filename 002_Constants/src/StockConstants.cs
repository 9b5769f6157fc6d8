using System;

namespace Constants
{
    /// <summary>
    /// Separators of the server replies and the transaction codes carried in field 1 of the
    /// order and trade stream messages.
    /// </summary>
    public class StockConstants
    {
        public const string COLUMNSEPARATOR = "|";
        public const string RECORDSEPARATOR = "~";

        // Order transaction codes
        public const int ORDER_ENTRY_REQUEST = 2000;
        public const int ORDER_PRICE_CONFIRMATION = 2012;
        public const int ORDER_MODIFICATION_REQUEST = 2040;
        public const int ORDER_MODIFICATION_REJECTION = 2042;
        public const int ORDER_CANCELLATION_REQUEST = 2070;
        public const int ORDER_CANCELLATION_REJECTION = 2072;
        public const int ORDER_ENTRY_CONFIRMATION = 2073;
        public const int ORDER_MODIFICATION_CONFIRMATION = 2074;
        public const int ORDER_CANCELLATION_CONFIRMATION = 2075;
        /// <summary>
        /// A copy of an order entered on another terminal of the same user.
        /// </summary>
        public const int ORDER_MIRAGE = 2080;
        public const int ORDER_ENTRY_REJECTION = 2231;

        // Trade transaction codes
        public const int ON_STOP_NOTIFICATION = 2212;
        public const int TRADE_CONFIRMATION = 2222;
        public const int TRADE_MODIFICATION_CONFIRMATION = 2287;
        public const int TRADE_INTRADAY_TO_DELIVERY = 2290;
        public const int TRADE_MODIFICATION_REQUEST = 5445;

        /// <summary>
        /// Exchange id of BSE, whose times count seconds from 1 Jan 1970 instead of 1 Jan 1980.
        /// </summary>
        public const int BSE = 1;
        /// <summary>
        /// Seconds between 1 Jan 1970 and 1 Jan 1980.
        /// </summary>
        public const long EXPIRY_DATE_OFFSET = 315532800L;
        public const string EXPIRY_DATE_FORMAT = "dd-MMM-yyyy";

        public const string PARAMDELTABATCHSIZE = "DeltaBatchSize";
    }
}
