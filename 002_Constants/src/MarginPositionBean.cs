/*
 * Gives the MarginPositions column names as public static fields, so code reading or filtering
 * rows takes each name from here. Amounts come in buy and sell pairs, split into outstanding and
 * plain figures by deposit and trading limit. Deposit, trading limit, special margin and lien
 * margin use each have a total column with Order and Trade columns. Being static fields and not
 * const, the texts are read at run time rather than copied into callers when they are compiled.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Column names of the MarginPositions table, most of them prefixed "MP".
    /// </summary>
    public class MarginPositionBean
    {
        public static String f_Id = "MPID";
        public static String f_SequenceId = "MPSEQUENCEID";
        public static String f_ExId = "MPEXID";
        public static String f_UsId = "MPUSID";
        public static String f_USBackOfficeId = "MPUSBackOfficeId";
        public static String f_ScId = "MPSCID";
        /// <summary>
        /// "MPMarketID" is mixed case, beside the all-upper "MPID", "MPEXID" and "MPCNID"; take
        /// each name from its field, not from a pattern.
        /// </summary>
        public static String f_MarketId = "MPMarketID";
        public static String f_CnId = "MPCNID";
        /// <summary>
        /// The same columns as f_ExId and f_CnId, under the names the filters use.
        /// </summary>
        public static String f_ExchangeId = "MPEXID";
        public static String f_SegmentId = "MPCNID";
        /// <summary>
        /// The field is named for the instrument type, but the column text is "MPInstrumentName".
        /// </summary>
        public static String f_InstrumentType = "MPInstrumentName";
        public static String f_Symbol = "MPSymbol";
        public static String f_Series = "MPSeries";
        public static String f_ExpiryDate = "MPExpiryDate";
        public static String f_StrikePrice = "MPStrikePrice";
        public static String f_OptionType = "MPOptionType";
        /// <summary>
        /// Turnover, gross and net each have a trade column and a plain column, for example
        /// MPTradeTurnoverAmount beside MPTurnoverAmount.
        /// </summary>
        public static String f_TradeTurnOverAmount = "MPTradeTurnoverAmount";
        public static String f_TurnOverAmount = "MPTurnoverAmount";
        public static String f_TradeGrossAmount = "MPTradeGrossAmount";
        public static String f_TradeNetAmount = "MPTradeNetAmount";
        public static String f_GrossAmount = "MPGrossAmount";
        public static String f_NetAmount = "MPNetAmount";
        public static String f_BuyAmount = "MPBuyAmount";
        public static String f_SellAmount = "MPSellAmount";
        /// <summary>
        /// The outstanding figures make eight columns, buy then sell. Each side has deposit
        /// quantity, trading limit quantity, deposit amount and trading limit amount.
        /// </summary>
        public static String f_BuyOutstandingAmount = "MPBuyOutstandingAmount";
        public static String f_SellOutstandingAmount = "MPSellOutstandingAmount";
        public static String f_TotalBuyAmount = "MPTotalBuyAmount";
        public static String f_TotalSellAmount = "MPTotalSellAmount";
        public static String f_BuyOutstandingDepositQuantity = "MPBuyOutstandingDepositQuantity";
        /// <summary>
        /// "Tradling" is spelled this way in the table the local database creates.
        /// </summary>
        public static String f_BuyOutstandingTradingLimitQuantity = "MPBuyOutstandingTradlingLimitQuantity";
        public static String f_BuyOutstandingDepositAmount = "MPBuyOutstandingDepositAmount";
        /// <summary>
        /// Only the quantity column is spelled "Tradling"; the amount column here is spelled
        /// "Trading", so none of these names can be built by pattern.
        /// </summary>
        public static String f_BuyOutstandingTradingLimitAmount = "MPBuyOutstandingTradingLimitAmount";
        public static String f_SellOutstandingDepositQuantity = "MPSellOutstandingDepositQuantity";
        public static String f_SellOutstandingTradingLimitQuantity = "MPSellOutstandingTradingLimitQuantity";
        public static String f_SellOutstandingDepositAmount = "MPSellOutstandingDepositAmount";
        public static String f_SellOutstandingTradingLimitAmount = "MPSellOutstandingTradingLimitAmount";
        /// <summary>
        /// The same eight-way split repeats without "Outstanding", for the plain buy and sell
        /// figures.
        /// </summary>
        public static String f_BuyDepositQuantity = "MPBuyDepositQuantity";
        public static String f_BuyTradingLimitQuantity = "MPBuyTradingLimitQuantity";
        public static String f_BuyDepositAmount = "MPBuyDepositAmount";
        public static String f_BuyTradingLimitAmount = "MPBuyTradingLimitAmount";
        public static String f_SellDepositQuantity = "MPSellDepositQuantity";
        public static String f_SellTradingLimitQuantity = "MPSellTradingLimitQuantity";
        public static String f_SellDepositAmount = "MPSellDepositAmount";
        public static String f_SellTradingLimitAmount = "MPSellTradingLimitAmount";
        public static String f_NetQuantity = "MPNetQuantity";
        public static String f_ProfitLoss = "MPProfitLoss";
        public static String f_NotionalLoss = "MPNotionalLoss";
        /// <summary>
        /// Used deposit, trading limit used, special margin and lien margin each come as a total
        /// column followed by an Order column and a Trade column.
        /// </summary>
        public static String f_UsedDeposit = "MPUsedDeposit";
        public static String f_OrderUsedDeposit = "MPOrderUsedDeposit";
        public static String f_TradeUsedDeposit = "MPTradeUsedDeposit";
        public static String f_TradingLimitUsed = "MPTradingLimitUsed";
        public static String f_OrderTradingLimitUsed = "MPOrderTradingLimitUsed";
        public static String f_TradeTradingLimitUsed = "MPTradeTradingLimitUsed";
        public static String f_SpecialMarginAmount = "MPSpecialMarginAmount";
        public static String f_OrderSpecialMarginAmount = "MPOrderSpecialMarginAmount";
        public static String f_TradeSpecialMarginAmount = "MPTradeSpecialMarginAmount";
        public static String f_LienMarginAmount = "MPLienMarginAmount";
        public static String f_OrderLienMarginAmount = "MPOrderLienMarginAmount";
        public static String f_TradeLienMarginAmount = "MPTradeLienMarginAmount";
        public static String f_EquitySales = "MPEquitySales";
        public static String f_DerivativesSales = "MPDerivativesSales";
        public static String f_CreatedBy = "MPCreatedBy";
        /// <summary>
        /// Each audit step has a user column and a Login column: CreatedBy with CreatedByLogin, and
        /// LastUpdatedBy with LastUpdatedByLogin.
        /// </summary>
        public static String f_CreatedByLogin = "MPCreatedByLogin";
        public static String f_CreatedAt = "MPCreatedAt";
        public static String f_LastUpdatedBy = "MPLastUpdatedBy";
        public static String f_LastUpdatedByLogin = "MPLastUpdatedByLogin";
        public static String f_LastUpdatedAt = "MPLastUpdatedAt";
        /// <summary>
        /// Four spare columns with generic names, MPFIELD1 to MPFIELD4.
        /// </summary>
        public static String f_Field1 = "MPFIELD1";
        public static String f_Field2 = "MPFIELD2";
        public static String f_Field3 = "MPFIELD3";
        public static String f_Field4 = "MPFIELD4";
        public static String f_RowState = "MPROWSTATE";
        /// <summary>
        /// No "MP" prefix, like TradeBean.f_Identifier.
        /// </summary>
        public static String f_Identifier = "Identifier";
    }
}
