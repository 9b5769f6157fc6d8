using System;

namespace Constants
{
    /// <summary>
    /// Column names of the StartOfDayPositions table, each prefixed "SD".
    /// </summary>
    public class StartOfDayPositionBean
    {
        public static String f_ExchangeId = "SDEXID";
        public static String f_MarketId = "SDMarketId";
        public static String f_SegmentId = "SDSegmentId";
        public static String f_InstrumentName = "SDInstrumentName";
        public static String f_Symbol = "SDSymbol";
        public static String f_Series = "SDSeries";
        public static String f_OptionType = "SDOptionType";
    }
}
