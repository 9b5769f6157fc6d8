/*
 * Holds the order servlet paths, each starting with "/", along with a few request parameter names
 * and values. Orders and trades each have both a full download path and a delta download path.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Request parameter names and servlet paths for orders, trades, exercises and auctions.
    /// </summary>
    public class OrderConstants
    {
        public static String PARAMORDERIOC = "IOC";
        /// <summary>
        /// "GTC" is the same text as General.GOOD_TILL_CANCEL.
        /// </summary>
        public static String PARAMORDERGTC = "GTC";
        public static String PARAMBULKORDERMODE = "BulkOrderMode";
        /// <summary>
        /// The value "RELEASE" is upper case, while the parameter name above is the mixed-case
        /// "BulkOrderMode".
        /// </summary>
        public static String PARAMBULKORDERMODERELEASE = "RELEASE";

        //Servlet Uri
        public static String URL_ADD_ORDER = "/AddOrder";
        public static String URL_EDIT_ORDER = "/EditOrder";
        public static String URL_UPLOAD_BULK_ORDERS = "/UploadBulkOrders";
        public static String URL_LIST_UNSENT_ORDERS = "/ListUnsentOrders";
        public static String URL_LIST_ORDER = "/ListOrder";
        public static String URL_LIST_TRADE = "/ListTrade";
        public static String URL_LIST_INSTITUTIONAL_TRADE = "/ListInstitutionalTrade";
        public static String URL_TRANSFER_INSTITUTIONAL_POSITION = "/TransferInstitutionalPosition";
        public static String URL_ORDER_TRADE_SUMMARY = "/OrderTradeSummary";
        public static String URL_LIST_ACTIVITYLOG = "/ListActivityLog";
        public static String URL_DELTA_DOWNLOAD_TRADES = "/DeltaDownloadTrades";
        public static String URL_DELTA_DOWNLOAD_ORDERS = "/DeltaDownloadOrders";
        public static String URL_DOWNLOAD_TRADES = "/DownloadTrades";
        public static String URL_DOWNLOAD_ORDERS = "/DownloadOrders";
        /// <summary>
        /// Exercises have add, edit and list paths; auctions and the bhav copy have only a list
        /// path.
        /// </summary>
        public static String URL_ADD_EXERCISE = "/AddExercise";
        public static String URL_EDIT_EXERCISE = "/EditExercise";
        public static String URL_LIST_EXERCISE = "/ListExercise";
        public static String URL_LIST_AUCTION = "/ListAuction";
        public static String URL_LIST_BHAVCOPY = "/ListBhavCopy";
    }
}
