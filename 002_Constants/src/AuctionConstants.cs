/*
 * Holds request parameter names for placing an auction order and two servlet paths. USBackOfficeId
 * and the OE-prefixed names are mixed case and must be sent in exactly that case.
 */
using System;

namespace Constants
{
    public class AuctionConstants
    {
        public static string PARAMUSBACKOFFICEID = "USBackOfficeId";
        public static string PARAMOEPRICE = "OEPrice";
        public static string PARAMOEVolume = "OEVolume";
        public static string PARAMAUCTIONID = "auctionid";

        public static string PARAMOESymbol = "OESymbol";
        public static string PARAMOESERIES = "OESeries";
        public static string PARAMOEDESTINATION = "OEDestination";
        public static String URL_ADD_ORDER = "/AddOrder";
        /// <summary>
        /// Unlike URL_ADD_ORDER, this value has no leading slash, so joining it to a base path
        /// needs a separator of its own.
        /// </summary>
        public static String URL_PREADD_AUCTION_ORDER = "PreAddAuctionOrder";
    }
}
