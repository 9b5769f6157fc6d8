namespace Constants
{
    /// <summary>
    ///     This class contains the various fields relating to MCX Contract
    ///     information.
    /// </summary>
    public class MCXContractBean
    {
        // ***************************************

        // contract table

        /** is the unique identifier
     */
        public static string f_Id = "MCID";
        /**  is used to order the contract  records for a particular instrument type and product.
     */
        public static string f_SequenceId = "MCSequenceId";
        /** this is the instrument type like - (FUTCOM/ FUTIDX/ FUTIVX/ FUTSTK/ 
        OPTCOM/ OPTFUT/ OPTIDX/ OPTSTK)
    */
        public static string f_InstrumentName = "MCInstrumentName";
        /** this is the instrument id of the contract. FUTURES($FX), FUTURE OPTIONS($OX).
     */
        public static string f_InstrumentId = "MCInstrumentId";
        /** this is the 6 digit token for the instrument.
     */
        public static string f_Token = "MCToken";
        /** this is the SYMBOL . 
        e.g. for futures contract - BSX, NSX, GOLD, SILVER
        for options BSX.CE, GOLD.CE, ICOMDEX.PE  etc 
    */
        public static string f_UnderlyingAsset = "MCUnderlyingAsset";
        /** this is the contract code for the futures contract. 
        for options this field is the same as UnderlyingAsset 
    */
        public static string f_ContractCode = "MCContractCode";
        /** this is the strike price for the options contract 
    */
        public static string f_StrikePrice = "MCStrikePrice";
        /** this is the option type for the options contract. eg CA or PA 
    */
        public static string f_OptionType = "MCOptionType";
        /** this is the commodity asset for the  contract 
    */
        public static string f_CommodityAsset = "MCCommodityAsset";
        /** this is the commodity group (COMDEX, METAL) for the  contract 
    */
        public static string f_CommodityGroup = "MCCommodityGroup";
        /** this is the expiry date for the  contract 
    */
        public static string f_ExpiryDate = "MCExpiryDate";
        /** this is the display expiry date for the  contract 
    */
        public static string f_DisplayExpiryDate = "MCDisplayExpiryDate";
        /** this is the base price for the  contract 
    */
        public static string f_BasePrice = "MCBasePrice";
        /** this is the contractDescription for the  contract 
    */
        public static string f_ContractDescription = "MCContractDescription";
        /** this is the quotation unit for the  futures contract 
    */
        public static string f_QuotationUnit = "MCQuotationUnit";
        /** this is the quotation metric for the  futures contract 
    */
        public static string f_QuotationMetric = "MCQuotationMetric";
        /** this is the board lot for the  contract 
    */
        public static string f_BoardLot = "MCBoardLot";
        /** this is the price tick for the  contract 
    */
        public static string f_PriceTick = "MCPriceTick";
        /** this is the near month contract 
    */
        public static string f_NearMonthContract = "MCNearMonthContract";
        /** this is the far month contract 
    */
        public static string f_FarMonthContract = "MCFarMonthContract";
        /** this is the start date for the  contract 
    */
        public static string f_StartDate = "MCStartDate";
        /** this is the end date for the  contract 
    */
        public static string f_EndDate = "MCEndDate";
        /** this is the tender start date for the  contract 
    */
        public static string f_TenderStartDate = "MCTenderStartDate";
        /** this is the tender end date for the  contract 
    */
        public static string f_TenderEndDate = "MCTenderEndDate";
        /** this is the delivery start date for the  contract 
    */
        public static string f_DeliveryStartDate = "MCDeliveryStartDate";
        /** this is the delivery end date for the  contract 
    */
        public static string f_DeliveryEndDate = "MCDeliveryEndDate";
        /** this is the margin indicator for the  contract 
    */
        public static string f_MarginIndicator = "MCMarginIndicator";
        /** this is the regular buy margin for the  contract 
    */
        public static string f_RegularBuyMargin = "MCRegularBuyMargin";
        /** this is the regular sell margin for the  contract 
    */
        public static string f_RegularSellMargin = "MCRegularSellMargin";
        /** this is the special buy margin for the  contract 
    */
        public static string f_SpecialBuyMargin = "MCSpecialBuyMargin";
        /** this is the special sell margin for the  contract 
    */
        public static string f_SpecialSellMargin = "MCSpecialSellMargin";
        /** this is the tender buy margin for the  contract 
    */
        public static string f_TenderBuyMargin = "MCTenderBuyMargin";
        /** this is the tender sell margin for the  contract 
    */
        public static string f_TenderSellMargin = "MCTenderSellMargin";
        /** this is the delivery buy margin for the  contract 
    */
        public static string f_DeliveryBuyMargin = "MCDeliveryBuyMargin";
        /** this is the delivery sell margin for the  contract 
    */
        public static string f_DeliverySellMargin = "MCDeliverySellMargin";
        /** this is the limit for all client  contract 
    */
        public static string f_LimitForAllClient = "MCLimitForAllClient";
        /** this is the limit for client & own  for the  contract 
    */
        public static string f_LimitOnlyAllClient = "MCLimitOnlyAllClient";
        /** this is the limit for own  for all client.  
    */
        public static string f_LimitOnlyAllOwn = "MCLimitOnlyAllOwn";
        /** this is the limit per client  for the  contract 
    */
        public static string f_LimitPerClient = "MCLimitPerClient";
        /** this is the limit per own  for the  contract 
    */
        public static string f_LimitPerOwn = "MCLimitPerOwn";
        /** this is the delete flag for the  contract 
    */
        public static string f_Deleted = "MCDeleted";
        /** this is the remarks field for the  contract 
    */
        public static string f_Remarks = "MCRemarks";
        /** this is the created by  for the  contract 
    */
        public static string f_CreatedBy = "MCCreatedBy";
        /** this is the created at for the  contract 
    */
        public static string f_CreatedAt = "MCCreatedAt";
        /** this is the last updated by for the  contract 
    */
        public static string f_LastUpdatedBy = "MCLastUpdatedBy";
        /** this is the last updated at  for the  contract 
    */
        public static string f_LastUpdatedAt = "MCLastUpdatedAt";
        /** this is the field 1 used for future purpose for the  contract 
    */
        public static string f_Field1 = "MCField1";
        /** this is the field 2 used for future purpose for the f contract. 
    */
        public static string f_Field2 = "MCField2";
        /** this is the field 3 used for future purpose for the f contract. 
    */
        public static string f_Field3 = "MCField3";
        /** this is the field 4 used for future purpose for the f contract. 
    */
        public static string f_Field4 = "MCField4";

        /** this is the row state for the f contract. 
    */
        public static string f_RowState = "MCRowState";

        /** It contains the total number of parameters included in the Unified Contract Table. 
     */
        public static int NUMBER_OF_PARAMETERS = 51;
        // Price quotation factor.
        public static string f_PQFactor = "MCPQFactor";
        /// <summary>
        /// Trading unit key. It and f_PQFactor are declared after NUMBER_OF_PARAMETERS, and that
        /// count is a fixed number that does not change when keys are added or moved. Keys in this
        /// class start with MC, while the currency contract class uses MCC for most of the matching
        /// columns.
        /// </summary>
        public static string f_TradingUnit = "MCTradingUnit";
        /** Servlet Name - Used to search for specific data in unified token table
    */
        public static string SERVLET_NAME_MCX_CONTRACTS_SEARCH = "MCXContractsSearch";
        /** Servlet Name - Used to get contract token details
    */
        public static string SERVLET_NAME_GET_MCX_CONTRACT_DETAILS = "ListMCXContracts";
    } // end of class MCXContractBean
}
