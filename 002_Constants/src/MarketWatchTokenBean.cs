namespace Constants
{
    /**
     * This class contains the various fields relating to market watch token data.
     */
    public class MarketWatchTokenBean
    {
        /// <summary>
        /// Keys for market watch token rows. Most begin with MWT, but the NORVEVO and BSE token keys
        /// begin with MW only, so a search by the MWT prefix misses them.
        /// </summary>
        public static string f_Id = "MWTID";
        public static string f_MwId = "MWTMWID";
        public static string f_ExId = "MWTEXID";
        public static string f_SegmentId = "MWTSegmentId";
        public static string f_Token = "MWTToken";
        /// <summary>
        /// Stored under MWNSEToken, without the T the neighbouring keys carry. The BSE key below
        /// follows the same pattern.
        /// </summary>
        public static string f_MwNorvevoToken = "MWNSEToken";
        public static string f_MwBseToken = "MWBSEToken";
        /// <summary>
        /// Audit keys recording who created and last changed a token row, and when.
        /// </summary>
        public static string f_CreatedBy = "MWTCreatedBy";
        public static string f_CreatedAt = "MWTCreatedAt";
        public static string f_LastUpdatedBy = "MWTLastUpdatedBy";
        public static string f_LastUpdatedAt = "MWTLastUpdatedAt";
        /// <summary>
        /// Spare keys FIELD1 to FIELD4, spelled in upper case like the row state key.
        /// </summary>
        public static string f_Field1 = "MWTFIELD1";
        public static string f_Field2 = "MWTFIELD2";
        public static string f_Field3 = "MWTFIELD3";
        public static string f_Field4 = "MWTFIELD4";
        public static string f_RowState = "MWTROWSTATE";
        public static string f_RowNo = "MWTRowNo";
        /// <summary>
        /// Leg key of a token row. Market watch field rows have their own leg key, MWFLegId, so use
        /// the class that matches the row.
        /// </summary>
        public static string f_LegId = "MWTLegId";
        /** 
        Tablename for MarketWatchToken
    */
        public static string T_MarketWatchTokensTable = "MarketWatchTokens";
        /** It contains the total number of parameters included in the U_MarketWatch_Token Table. 
     */
        public static int NUMBER_OF_MARKETWATCHTOKEN_PARAMETERS = 16;

    }// end of class MarketWatchTokenBean
}// end of namespace
