/*
 * Maps each right-limit property to a fixed column or field name beginning with "RL", so callers
 * refer to a key through a named static member instead of repeating the text. Every member is
 * public static and neither readonly nor const, so any code may reassign one at run time, and
 * every later reader in the process then sees the new value.
 */
namespace Constants{
    public class RightLimitBean {
                /// <summary>
                /// The values do not share one case: "RLFIELD1" and "RLROWSTATE" are upper case
                /// while "RLPermissions" is mixed. A case-sensitive match, such as default string
                /// equality, needs exactly the text held here.
                /// </summary>
                public static string f_Id = "RLID";
        public static string f_Type = "RLType";
        public static string f_Brid = "RLBRID";
        public static string f_UsId = "RLUSID";
        public static string f_PfId = "RLPFID";
        public static string f_UserLevel = "RLUserLevel";
        public static string f_Exchange = "RLExchange";
        public static string f_SecurityGroup = "RLSecurityGroup";
        public static string f_Segment = "RLSegment";
        public static string f_Symbol = "RLSymbol";
        public static string f_Series = "RLSeries";
        public static string f_InstrumentName = "RLInstrumentName";
        public static string f_ExpiryDate = "RLExpiryDate";
        public static string f_StrikePrice = "RLStrikePrice";
        public static string f_OptionType = "RLOptionType";
        public static string f_MaxOrderQuantity = "RLMaxOrderQuantity";
        /// <summary>
        /// The member name writes "TurnOver", but the value holds "RLTradeTurnoverLimit" with a
        /// lower-case "o". The value, not the member name, is the key.
        /// </summary>
        public static string f_TradeTurnOverLimit = "RLTradeTurnoverLimit";
        public static string f_TurnOverLimit = "RLTurnoverLimit";
        public static string f_TradeGrossExposure = "RLTradeGrossExposure";
        public static string f_TradeNetExposure = "RLTradeNetExposure";
        public static string f_GrossExposure = "RLGrossExposure";
        public static string f_NetExposure = "RLNetExposure";
        public static string f_BuyAmount = "RLBuyAmount";
        public static string f_SellAmount = "RLSellAmount";
        public static string f_BuyOutstandingAmount = "RLBuyOutstandingAmount";
        public static string f_SellOutstandingAmount = "RLSellOutstandingAmount";
        public static string f_TotalBuyAmount = "RLTotalBuyAmount";
        public static string f_TotalSellAmount = "RLTotalSellAmount";
        public static string f_Permissions = "RLPermissions";
        public static string f_CreatedBy = "RLCreatedBy";
        public static string f_CreatedAt = "RLCreatedAt";
        public static string f_LastUpdatedBy = "RLLastUpdatedBy";
        public static string f_LastUpdatedAt = "RLLastUpdatedAt";
        public static string f_Field1 = "RLFIELD1";
        public static string f_Field2 = "RLFIELD2";
        public static string f_Field3 = "RLFIELD3";
        public static string f_Field4 = "RLFIELD4";
        public static string f_RowState = "RLROWSTATE";
        public static string f_Market = "RLMarket";
            /// <summary>
            /// This integer is set by hand, so adding or removing a name above leaves it unchanged.
            /// </summary>
            public static int NUMBER_OF_RIGHTLIMIT_PARAMETERS = 38;

    }
}
