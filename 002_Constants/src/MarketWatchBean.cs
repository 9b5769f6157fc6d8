/*
 * Gives the MarketWatch column names as static fields. "MWID" here is also the text of
 * MarketwatchConstants.MARKETWATCHID and PARAMMARKETWATCHID, so the id column and the request
 * parameter share one name.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Column names of the MarketWatch table, each prefixed "MW".
    /// </summary>
    public class MarketWatchBean
    {
        public static String f_Id = "MWID";
        public static String f_UsId = "MWUSID";
        public static String f_Name = "MWName";
        public static String f_SegmentId = "MWSegmentId";
        public static String f_Format = "MWFormat";
        public static String f_NoOfLegs = "MWNoOfLegs";
        public static String f_Type = "MWType";
        public static String f_Admin = "MWAdmin";
        /// <summary>
        /// Three sort settings are kept for each market watch, in separate columns for type, order
        /// and frequency.
        /// </summary>
        public static String f_SortType = "MWSortType";
        public static String f_SortOrder = "MWSortOrder";
        public static String f_SortFrequency = "MWSortFrequency";
        public static String f_CreatedBy = "MWCreatedBy";
        public static String f_CreatedAt = "MWCreatedAt";
        public static String f_LastUpdatedBy = "MWLastUpdatedBy";
        public static String f_LastUpdatedAt = "MWLastUpdatedAt";
        public static String f_Field1 = "MWFIELD1";
        public static String f_Field2 = "MWFIELD2";
        public static String f_Field3 = "MWFIELD3";
        public static String f_Field4 = "MWFIELD4";
        public static String f_RowState = "MWROWSTATE";
    }
}
