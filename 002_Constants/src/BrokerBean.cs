/*
 * Maps broker fields to BR-prefixed columns: name, broker, trader and branch ids, an allow column,
 * audit columns, spare fields, a row state and a market. NUMBER_OF_BROKER_PARAMETERS records how
 * many there are.
 */
using System;

namespace Constants
{
    public class BrokerBean
    {
        public static String f_Id = "BRID";
        public static String f_Name = "BRNAME";
        public static String f_BrokerId = "BRBrokerId";
        public static String f_TraderId = "BRTraderId";
        public static String f_BranchId = "BRBranchId";
        public static String f_Allow = "BRAllow";
        public static String f_CreatedBy = "BRCreatedBy";
        public static String f_CreatedAt = "BRCreatedAt";
        public static String f_LastUpdatedBy = "BRLastUpdatedBy";
        public static String f_LastUpdatedAt = "BRLastUpdatedAt";
        public static String f_Field1 = "BRFIELD1";
        public static String f_Field2 = "BRFIELD2";
        public static String f_Field3 = "BRFIELD3";
        public static String f_Field4 = "BRFIELD4";
        public static String f_RowState = "BRROWSTATE";
        public static String f_Market = "BRMarket";

        /// <summary>
        /// Equals the 16 fields above, including f_Market, which comes after f_RowState. The count
        /// is typed by hand, so it has to be raised when a column is added.
        /// </summary>
        public static int NUMBER_OF_BROKER_PARAMETERS = 16;
    }
}
