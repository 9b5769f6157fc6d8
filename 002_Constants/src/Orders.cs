using System;

namespace Constants
{
    /// <summary>
    /// Handler names for cancelling, editing and squaring off orders, and the keys of an unsent
    /// order.
    /// </summary>
    public class Orders
    {
        public static String OE_ID = "OEID";
        public static String OE_TRANSCODE = "OETransactionCode";
        /// <summary>
        /// Same code as StockConstants.ORDER_CANCELLATION_REQUEST.
        /// </summary>
        public static int ORDER_CANCELLATION_TRANSCODE = 2070;

        public static String SERVLET_NAME_PRE_EDIT_ORDER = "PreEditOrder";
        public static String SERVLET_NAME_DELETE_ORDER = "DeleteOrder";
        public static String SERVLET_NAME_DELETE_UNSENTORDER = "DeleteUnsentOrder";
        public static String SERVLET_NAME_ADMINDELETE_ORDER = "AdminDeleteOrder";
        public static String SERVLET_NAME_ADMINSQUAREOFF_ORDER = "AdminSquareOff";
        public static String SERVLET_NAME_ARBITRAGE_ORDER_ENTRY = "ArbitrageOrderEntry";
    }
}
