/*
 * Names the market watch request parameters and servlet paths; each path begins with "/". The
 * arbitrage paths cover listing, pre-add, add, pre-edit, edit, and editing and deleting tokens.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Request parameter names and servlet paths for market watches.
    /// </summary>
    public class MarketwatchConstants
    {
        // Request Parameters
        public static String MARKETWATCHID = "MWID";
        /// <summary>
        /// Both parameter fields hold "MWID", so either one gives the same request key.
        /// </summary>
        public static String PARAMMARKETWATCHID = "MWID";
        public static String PARAMNUMBEROFMARKETWATCHFIELDS = "numberofmarketwatchfields";

        //Servlet Uri
        public static String URL_LIST_ARBITRAGE_MARKET_WATCH = "/ListArbitrageMarketWatch";
        public static String URL_PRE_ADD_ARBITRAGE_MARKET_WATCH = "/PreAddArbitrageMarketWatch";
        public static String URL_ADD_ARBITRAGE_MARKET_WATCH = "/AddArbitrageMarketWatch";
        public static String URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH = "/PreEditArbitrageMarketWatch";
        public static String URL_EDIT_ARBITRAGE_MARKET_WATCH = "/EditArbitrageMarketWatch";
        public static String URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS = "/EditArbitrageMarketWatchTokens";
        public static String URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS = "/DeleteArbitrageMarketWatchTokens";
        /// <summary>
        /// Deleting and saving a default have no arbitrage variant among these paths.
        /// </summary>
        public static String URL_DELETE_MARKET_WATCH = "/DeleteMarketWatch";
        public static String URL_SAVE_DEFAULT_MARKET_WATCH = "/SaveDefaultMarketWatch";
    }
}
