namespace Constants
{
    /**
     * This class contains the various fields relating to most active by value
     * securities.
     */
    public class MostActiveByValueBean
    {
        /** Following are the keys used in accessing Most Active by value
     * Securities List Details
     */
        public static string f_Id = "MVAID";
        /// <summary>
        /// Keys for most-active-by-value rows, all prefixed MVA. The by-volume class has the same
        /// field names under MVO, so code shared by the two lists must pick the class for each
        /// list.
        /// </summary>
        public static string f_ExId = "MVAEXID";
        public static string f_SegmentId = "MVASegmentId";
        public static string f_Market = "MVAMarket";
        public static string f_Token = "MVAToken";
        /// <summary>
        /// The NORVEVO and BSE token keys sit beside the generic token key, so one row can hold a token
        /// for each exchange.
        /// </summary>
        public static string f_NorvevoToken = "MVANSEToken";
        public static string f_BseToken = "MVABSEToken";
        /// <summary>
        /// The field is named InstrumentType, but the stored key is MVAInstrumentName.
        /// </summary>
        public static string f_InstrumentType = "MVAInstrumentName";
        public static string f_Symbol = "MVASymbol";
        public static string f_Series = "MVASeries";
        public static string f_ExpiryDate = "MVAExpiryDate";
        public static string f_StrikePrice = "MVAStrikePrice";
        public static string f_OptionType = "MVAOptionType";
        public static string f_VolumeTradedToday = "MVAVolumeTradedToday";
        public static string f_ValueTradedToday = "MVAValueTradedToday";
        public static string f_AverageTradePrice = "MVAAverageTradePrice";
        public static string f_LastTradePrice = "MVALastTradePrice";
        public static string f_OpenPrice = "MVAOpenPrice";
        public static string f_ClosePrice = "MVAClosePrice";
        public static string f_HighPrice = "MVAHighPrice";
        public static string f_LowPrice = "MVALowPrice";
        public static string f_Day = "MVADay";
        public static string f_PercentageChangeInPrice = "MVAPercentageChangeInPrice";
        /// <summary>
        /// Audit keys recording who created and last changed the row, and when.
        /// </summary>
        public static string f_CreatedBy = "MVACreatedBy";
        public static string f_CreatedAt = "MVACreatedAt";
        public static string f_LastUpdatedBy = "MVALastUpdatedBy";

        public static string f_LastUpdatedAt = "MVALastUpdatedAt";
        /// <summary>
        /// Spare keys FIELD1 to FIELD4, spelled in upper case.
        /// </summary>
        public static string f_Field1 = "MVAFIELD1";
        public static string f_Field2 = "MVAFIELD2";
        public static string f_Field3 = "MVAFIELD3";
        public static string f_Field4 = "MVAFIELD4";
        public static string f_RowState = "MVAROWSTATE";
        /// <summary>
        /// A fixed column count for this table. It does not follow the key list, so change it by
        /// hand whenever a key is added or removed.
        /// </summary>
        public static int NUMBER_OF_MOSTACTIVEBYVALUE_PARAMETERS = 31;

        // For server side

        /** Servlet Name - Used to get the list of most_active_by_value securities */
        public static string SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE = "ListMostActiveByValue";

    }// end of class MostActiveByValueBean
}
