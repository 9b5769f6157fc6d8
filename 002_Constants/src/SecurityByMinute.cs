/*
 * String keys for one security's per-minute market row. They cover its identity and tokens,
 * contract terms such as expiry, strike and option type, the day's traded volume, value and
 * prices, audit stamps, four spare fields and a row state.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Column names of the SecurityByMinute table, each prefixed "SBM".
    /// </summary>
    public class SecurityByMinute
    {
        public static String f_Id = "SBMID";
        public static String f_ExId = "SBMEXID";
        public static String f_SegmentId = "SBMSegmentId";
        public static String f_Token = "SBMToken";
        /// <summary>
        /// The field is named f_NorvevoToken but holds the text "SBMNSEToken"; code refers to the
        /// field name, while the column is named by the value.
        /// </summary>
        public static String f_NorvevoToken = "SBMNSEToken";
        public static String f_BseToken = "SBMBSEToken";
        public static String f_InstrumentName = "SBMInstrumentName";
        public static String f_Symbol = "SBMSymbol";
        public static String f_Series = "SBMSeries";
        public static String f_ExpiryDate = "SBMExpiryDate";
        public static String f_StrikePrice = "SBMStrikePrice";
        public static String f_OptionType = "SBMOptionType";
        public static String f_VolumeTradedToday = "SBMVolumeTradedToday";
        public static String f_ValueTradedToday = "SBMValueTradedToday";
        public static String f_AverageTradePrice = "SBMAverageTradePrice";
        public static String f_LastTradePrice = "SBMLastTradePrice";
        public static String f_OpenPrice = "SBMOpenPrice";
        public static String f_ClosePrice = "SBMClosePrice";
        public static String f_HighPrice = "SBMHighPrice";
        public static String f_LowPrice = "SBMLowPrice";
        public static String f_Day = "SBMDay";
        public static String f_PercentageChangeInPrice = "SBMPercentageChangeInPrice";
        public static String f_NumberOfTradesToday = "SBMNumberOfTradesToday";
        public static String f_CreatedBy = "SBMCreatedBy";
        public static String f_CreatedAt = "SBMCreatedAt";
        public static String f_LastUpdatedBy = "SBMLastUpdatedBy";
        public static String f_LastUpdatedAt = "SBMLastUpdatedAt";
        /// <summary>
        /// Four spare columns, numbered 1 to 4, whose meaning is not given in this class.
        /// </summary>
        public static String f_Field1 = "SBMFIELD1";
        public static String f_Field2 = "SBMFIELD2";
        public static String f_Field3 = "SBMFIELD3";
        public static String f_Field4 = "SBMFIELD4";
        /// <summary>
        /// This key is upper case, like the ID, EXID and FIELD keys, while the other keys mix case;
        /// keep each value's case exactly as written.
        /// </summary>
        public static String f_RowState = "SBMROWSTATE";
    }
}
