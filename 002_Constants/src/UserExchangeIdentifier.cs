using System;

namespace Constants
{
    /// <summary>
    /// Keys of a user's exchange identifier (broker and trader id per exchange), each prefixed
    /// "UEI".
    /// </summary>
    public class UserExchangeIdentifier
    {
        public static String f_Id = "UEIID";
        public static String f_UserId = "UEIUSID";
        public static String f_Exchange = "UEIExchange";
        public static String f_Market = "UEIMarket";
        public static String f_Segment = "UEISegment";
        public static String f_BrokerId = "UEIBrokerId";
        public static String f_TraderId = "UEITraderId";
        public static String f_NnfExchangeId = "UEINnfExchangeId";
        public static String SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER = "DeleteExchangeIdentifier";
    }
}
