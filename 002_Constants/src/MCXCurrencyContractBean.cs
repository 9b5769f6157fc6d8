namespace Constants
{
    /**
     * This class contains the various fields relating to MCX UNified Contract
     * information.
     */
    public class MCXCurrencyContractBean
    {
        // ***************************************

        // contract table

        /** is the unique identifier
     */
        public static string f_Id = "MCCID";
        /** this is the 6 digit token for the instrument.
     */
        public static string f_Token = "MCCToken";
        /** this is the instrument type like - (FUTCOM/ FUTIDX/ FUTIVX/ FUTSTK/ 
        OPTCOM/ OPTFUT/ OPTIDX/ OPTSTK)
    */
        public static string f_InstrumentType = "MCCInstrumentName";
        /** This is the SYMBOL and the Instrument ID is INDICES(IX)
    */
        public static string f_Symbol = "MCCContractCode";
        /** expiry date for the contract.
     */
        public static string f_ExpiryDate = "MCCExpiryDate";
        /** this is the expiry date for the contract displayed on the screen
    */
        public static string f_DisplayExpiryDate = "DisplayExpiryDate";
        /** this is the strike price of the contract 
    */
        public static string f_StrikePrice = "MCCStrikePrice";
        /** this is the option type of the contract - can be CALL or PUT based on the 
       instrument 
    */
        public static string f_OptionType = "MCCOptionType";
        /* this is the underlying asset for the options contract. 
     */
        public static string f_UnderlyingAsset = "MCCUnderlyingAsset";
        /** this is the contract code for the futures contract this is the same as the SYMBOL 
    */
        public static string f_ContractCode = "MCCContractCode";
        /** this is the base price for the  contract 
    */
        public static string f_BasePrice = "MCCBasePrice";
        /** this is the contractDescription for the  contract 
    */
        public static string f_ContractDescription = "MCCContractDescription";
        /** this is the quotation unit for the  futures contract 
    */
        public static string f_QuotationUnit = "MCCQuotationUnit";
        /** this is the quotation metric for the  futures contract 
    */
        public static string f_QuotationMetric = "MCCQuotationMetric";
        /** this is the board lot for the  contract 
    */
        public static string f_BoardLot = "MCCBoardLot";
        /** this is the price tick for the  contract 
    */
        public static string f_PriceTick = "MCCPriceTick";
        /** this is the near month contract 
    */
        public static string f_NearMonthContract = "MCCNearMonthContract";
        /** this is the far month contract 
    */
        public static string f_FarMonthContract = "MCCFarMonthContract";
        /** this is the start date for the  contract 
    */
        public static string f_StartDate = "MCCStartDate";
        /** this is the end date for the  contract 
    */
        public static string f_EndDate = "MCCEndDate";
        /** this is the tender start date for the  contract 
    */
        public static string f_TenderStartDate = "MCCTenderStartDate";
        /** this is the tender end date for the  contract 
    */
        public static string f_TenderEndDate = "MCCTenderEndDate";
        /** this is the delivery start date for the  contract 
    */
        public static string f_DeliveryStartDate = "MCCDeliveryStartDate";
        /** this is the delivery end date for the  contract 
    */
        public static string f_DeliveryEndDate = "MCCDeliveryEndDate";
        /** this is the margin indicator for the  contract 
    */
        public static string f_MarginIndicator = "MCCMarginIndicator";
        /** this is the regular buy margin for the  contract 
    */
        public static string f_RegularBuyMargin = "MCCRegularBuyMargin";
        /** this is the regular sell margin for the  contract 
    */
        public static string f_RegularSellMargin = "MCCRegularSellMargin";
        /** this is the special buy margin for the  contract 
    */
        public static string f_SpecialBuyMargin = "MCSpecialBuyMargin";
        /** this is the special sell margin for the  contract 
    */
        public static string f_SpecialSellMargin = "MCSpecialSellMargin";
        /** this is the tender buy margin for the  contract 
    */
        public static string f_TenderBuyMargin = "MCCTenderBuyMargin";
        /** this is the tender sell margin for the  contract 
    */
        public static string f_TenderSellMargin = "MCCTenderSellMargin";
        /** this is the delivery buy margin for the  contract 
    */
        public static string f_DeliveryBuyMargin = "MCCDeliveryBuyMargin";
        /** this is the delivery sell margin for the  contract 
    */
        public static string f_DeliverySellMargin = "MCCDeliverySellMargin";
        /** this is the limit for all client  contract 
    */
        public static string f_LimitForAllClient = "MCCLimitForAllClient";
        /** this is the limit for client & own  for the  contract 
    */
        public static string f_LimitOnlyAllClient = "MCCLimitOnlyAllClient";
        /** this is the limit for own  for all client.  
    */
        public static string f_LimitOnlyAllOwn = "MCCLimitOnlyAllOwn";
        /** this is the limit per client  for the  contract 
    */
        public static string f_LimitPerClient = "MCCLimitPerClient";
        /** this is the limit per own  for the  contract 
    */
        public static string f_LimitPerOwn = "MCCLimitPerOwn";
        /** this is the delete flag for the  contract 
    */
        public static string f_Deleted = "MCCDeleted";
        /** this is the remarks field for the  contract 
    */
        public static string f_Remarks = "MCCRemarks";
        /** this is the created by  for the  contract 
    */
        public static string f_CreatedBy = "MCCCreatedBy";
        /** this is the created at for the  contract 
    */
        public static string f_CreatedAt = "MCCCreatedAt";
        /** this is the last updated by for the  contract 
    */
        public static string f_LastUpdatedBy = "MCCLastUpdatedBy";
        /** this is the last updated at  for the  contract 
    */
        public static string f_LastUpdatedAt = "MCCLastUpdatedAt";
        /** this is the field 1 used for future purpose for the  contract 
    */
        public static string f_Field1 = "MCCField1";
        /** this is the field 2 used for future purpose for the f contract. 
    */
        public static string f_Field2 = "MCCField2";
        /** this is the field 3 used for future purpose for the f contract. 
    */
        public static string f_Field3 = "MCCField3";
        /** this is the field 4 used for future purpose for the f contract. 
    */
        public static string f_Field4 = "MCCField4";
        /** this is the row state for the f contract. 
    */
        public static string f_RowState = "MCCRowState";

        /** It contains the total number of parameters included in the Unified Contract Table. 
     */
        public static int NUMBER_OF_PARAMETERS = 51;
        // Price quotation factor.
        public static string f_PQFactor = "MCCPQFactor";
        /// <summary>
        /// Trading unit key for the currency contract table. Like f_PQFactor, it is declared after
        /// the fixed parameter count. f_Symbol and f_ContractCode both hold MCCContractCode, so
        /// reading either one returns the same column.
        /// </summary>
        public static string f_TradingUnit = "MCCTradingUnit";

        // For server side

        /** Servlet Name - Used to search for specific data in unified token table
    */
        public static string SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH = "MCXCurrencyContractsSearch";

        /** Servlet Name - Used to get contract token details
    */
        public static string SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS = "ListMCXCurrencyContracts";
    } // end of class MCXCurrencyContractBean
}
