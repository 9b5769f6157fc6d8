namespace Constants
{
    /**
     * This class contains the various fields relating to most active by volume
     * securities
     */
    public class MostActiveByVolumeBean
    {
        /** Following are the keys used in accessing Most Active by volume
     * Securities List Details
     */
        public static string f_Id = "MVOID";
        /// <summary>
        /// Keys for most-active-by-volume rows, all prefixed MVO. They mirror the by-value keys
        /// under MVA field for field.
        /// </summary>
        public static string f_ExId = "MVOEXID";
        public static string f_SegmentId = "MVOSegmentId";
        public static string f_Market = "MVOMarket";
        public static string f_Token = "MVOToken";
        /// <summary>
        /// The NORVEVO and BSE token keys sit beside the generic token key, so one row can hold a token
        /// for each exchange.
        /// </summary>
        public static string f_NorvevoToken = "MVONSEToken";
        public static string f_BseToken = "MVOBSEToken";
        /// <summary>
        /// The field is named InstrumentType, but the stored key is MVOInstrumentName.
        /// </summary>
        public static string f_InstrumentType = "MVOInstrumentName";
        public static string f_Symbol = "MVOSymbol";
        public static string f_Series = "MVOSeries";
        public static string f_ExpiryDate = "MVOExpiryDate";
        public static string f_StrikePrice = "MVOStrikePrice";
        public static string f_OptionType = "MVOOptionType";
        public static string f_VolumeTradedToday = "MVOVolumeTradedToday";
        public static string f_ValueTradedToday = "MVOValueTradedToday";
        public static string f_AverageTradePrice = "MVOAverageTradePrice";
        public static string f_LastTradePrice = "MVOLastTradePrice";
        public static string f_OpenPrice = "MVOOpenPrice";
        public static string f_ClosePrice = "MVOClosePrice";
        public static string f_HighPrice = "MVOHighPrice";
        public static string f_LowPrice = "MVOLowPrice";
        public static string f_Day = "MVODay";
        public static string f_PercentageChangeInPrice = "MVOPercentageChangeInPrice";
        /// <summary>
        /// Audit keys recording who created and last changed the row, and when.
        /// </summary>
        public static string f_CreatedBy = "MVOCreatedBy";
        public static string f_CreatedAt = "MVOCreatedAt";
        public static string f_LastUpdatedBy = "MVOLastUpdatedBy";

        public static string f_LastUpdatedAt = "MVOLastUpdatedAt";
        /// <summary>
        /// Spare keys FIELD1 to FIELD4, spelled in upper case.
        /// </summary>
        public static string f_Field1 = "MVOFIELD1";
        public static string f_Field2 = "MVOFIELD2";
        public static string f_Field3 = "MVOFIELD3";
        public static string f_Field4 = "MVOFIELD4";
        public static string f_RowState = "MVOROWSTATE";
        /// <summary>
        /// A fixed column count for this table. It does not follow the key list, so change it by
        /// hand whenever a key is added or removed.
        /// </summary>
        public static int NUMBER_OF_MOSTACTIVEBYVOLUME_PARAMETERS = 31;

        // For server side

        /** Servlet Name - Used to get the list of most_active_by_volume securities */
        public static string SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME = "ListMostActiveByVolume";

    }// end of class MostActiveByVolumeBean
}
