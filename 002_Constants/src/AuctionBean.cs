/*
 * Maps auction record fields to AU-prefixed column names. These cover where the auction sits
 * (exchange, market, segment), which instrument it is (tokens, name, symbol, series, expiry,
 * strike, option type), auction and settlement numbers and rates, quantities and best prices for
 * each side, status and action codes, audit columns, spare fields and a row state. Column text
 * does not always copy the field name, for example f_CutOffRate gives AUCutoffRate, so lookups
 * must go through the field and not rebuild the text.
 */
using System;

namespace Constants
{
    public class AuctionBean
    {
        public static String f_Id = "AUID";
        public static String f_Exchange = "AUExchange";
        public static String f_Market = "AUMarket";
        public static String f_Segment = "AUSegment";
        public static String f_Token = "AUToken";
        /// <summary>
        /// Separate NORVEVO and BSE token columns sit beside the generic token, so an auction row can
        /// refer to the same instrument on either exchange.
        /// </summary>
        public static String f_NorvevoToken = "AUNSEToken";
        public static String f_BseToken = "AUBSEToken";
        public static String f_InstrumentName = "AUInstrumentName";
        public static String f_Symbol = "AUSymbol";
        public static String f_Series = "AUSeries";
        public static String f_ExpiryDate = "AUExpiryDate";
        public static String f_StrikePrice = "AUStrikePrice";
        public static String f_OptionType = "AUOptionType";
        public static String f_Number = "AUNumber";
        public static String f_SettlementNumber = "AUSettlementNumber";
        public static String f_NoticeNumber = "AUNoticeNumber";
        /// <summary>
        /// The column text has a lower-case o in Cutoff, unlike the field name. A case-sensitive
        /// lookup has to match it exactly.
        /// </summary>
        public static String f_CutOffRate = "AUCutoffRate";
        public static String f_HawalaRate = "AUHawalaRate";
        public static String f_ClosingRate = "AUClosingRate";
        public static String f_CloseOutRate = "AUCloseOutRate";
        public static String f_FloorPrice = "AUFloorPrice";
        public static String f_Quantity = "AUQuantity";
        public static String f_BoardLot = "AUBoardLot";
        public static String f_Tick = "AUTick";
        public static String f_Broker = "AUBroker";
        public static String f_Client = "AUClient";
        public static String f_BuySellIndicator = "AUBuySellIndicator";
        public static String f_Date = "AUDate";
        public static String f_Price = "AUPrice";
        /// <summary>
        /// Buy and sell sides each have a total quantity column followed by a best price column,
        /// with buy before sell.
        /// </summary>
        public static String f_TotalBuyQuantity = "AUTotalBuyQuantity";
        public static String f_BestBuyPrice = "AUBestBuyPrice";
        public static String f_TotalSellQuantity = "AUTotalSellQuantity";
        public static String f_BestSellPrice = "AUBestSellPrice";
        public static String f_SettlementPeriod = "AUSettlementPeriod";
        public static String f_AuctionStatus = "AUAuctionStatus";
        public static String f_ActionCode = "AUActionCode";
        public static String f_CreatedBy = "AUCreatedBy";
        public static String f_CreatedAt = "AUCreatedAt";
        public static String f_LastUpdatedBy = "AULastUpdatedBy";
        public static String f_LastUpdatedAt = "AULastUpdatedAt";
        public static String f_Field1 = "AUFIELD1";
        public static String f_Field2 = "AUFIELD2";
        public static String f_Field3 = "AUFIELD3";
        public static String f_Field4 = "AUFIELD4";
        public static String f_RowState = "AUROWSTATE";

        /// <summary>
        /// Same column text as f_CreatedBy under a second name. Both must change together to keep
        /// pointing at the same column.
        /// </summary>
        public static String f_CreatorColumnName = "AUCreatedBy";
        /// <summary>
        /// Check-flag column. AddUserBankTransaction has its own under the UBD prefix.
        /// </summary>
        public static String f_CheckFlag = "AUCHECKFLAG";
    }
}
