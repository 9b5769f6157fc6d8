namespace Constants
{
    /**
     * This class contains the various fields relating to NMCE Contract
     * information.
     */
    public class NMCEContractBean
    {

        /** is the unique identifier
     */
        public static string f_Id = "NMID";
        /** is used to order the contract  records for a particular instrument type and product.
     */
        public static string f_SequenceId = "NMSequenceId";

        /** Instrument Type : 1 - SYSTEM GENERATED, 2 - NORMAL USER CREATED and 3 - ADMIN DEFINED.
     */
        public static string f_InstrumentType = "NMInstrumentType";
        /** Product Id : It is a predefined number assigned to each product.From this we can identify the product.  
     */
        public static string f_ProductId = "NMProductId";
        /** Product Type : Whether the series is simple future, simple option, weeklist or reverse weeklist 
        type of series. Based on the value of the product type, different valuation has to be done of 
        positions belonging to the series.
     */
        public static string f_ProductType = "NMProductType";
        /**ProductCode : It is a field containing the underlying asset code
     */
        public static string f_ProductCode = "NMProductCode";
        /** Underline identification.
    */
        public static string f_AssetId = "NMAssetId";
        /** It is a field containing the underlying asset code
    */
        public static string f_AssetCode = "NMAssetCode";
        /** Asset Type : 1 - Agriculture commodity,2 - Input/Services/Any other for Spot 
        3 - Basket,4 - Index,5 - Cash,6 - Composite Forward Rate (CFR)
    */
        public static string f_AssetType = "NMAssetType";
        /** Script identification and related information. (should be unique)
     */
        public static string f_ScriptId = "NMScriptId";
        /** 6 digit token for the instrument.
     */
        public static string f_Token = "NMToken";
        /** 1 - Single line, 2 - Multi line - In multi line all the information about one series are available in 
       multiple lines, first line gives description about token details. Second line gives description about agricultural related details.
    */
        public static string f_SeriesType = "NMSeriesType";
        /** Series identification and relevant information. (can be assumed as unique)
     */
        public static string f_SeriesName = "NMSeriesName";
        /** Multiplier : Multiplier factor.
     */
        public static string f_Multiplier = "NMMultiplier";
        /** Market Lot : This is the lot size in which the member has to place the order.
     */
        public static string f_MarketLot = "NMMarketLot";
        /** Ceiling Depth 
     */
        public static string f_CeilingDepth = "NMCeilingDepth";
        /** Indicator : CE - for a call option, PE - for a put option, XX - for a futures
    */
        public static string f_CallPut = "NMCallPut";
        /** Indicates option style in case of option contracts.
        "R" - American; "E" - European
    */
        public static string f_OptionStyle = "NMOptionStyle";
        /**StrikePrice : Strike price of the contract
     */
        public static string f_StrikePrice = "NMStrikePrice";
        /** Contract identification of near month contract
     */
        public static string f_NearMonthSeriesId = "NMNearMonthSeriesId";
        /** Contract identification of far month contract
     */
        public static string f_FarMonthSeriesId = "NMFarMonthSeriesId";
        /** The date from which the series is allowed to trade
     */
        public static string f_StartDate = "NMStartDate";
        /** Expiry date of series in CCYYMMDD format
     */
        public static string f_ExpiryDate = "NMExpiryDate";
        /** Display expiry date
     */
        public static string f_DispalyExpiryDate = "NMDisplayExpiryDate";
        /** Contractmonth
     */
        public static string f_ContractMonth = "NMContractMonth";
        /** Quantities are multiplied by this price lot size in DEC and then converted back to 
        signed binary or unmultiplied.
     */
        public static string f_DecimAllocator = "NMDecimalLocator";
        /** It is a combination of underlying asset code and contract month form which the contract 
        is generated
    */
        public static string f_SeriesCode = "NMSeriesCode";
        /** Settlement type. Indicates all cash: "A" or physical and cash: "B" or physical only:"C" 
        - only buyer makes payment pays cash and for rest obligation is in physical mode.
    */
        public static string f_SettlementType = "NMSettlementType";
        /** Price quotation factor
     */
        public static string f_PqFactor = "NMPQFactor";
        /**Tick  size in signed binary. 
     */
        public static string f_TickSize = "NMTickSize";

        /** this is the created by  for the  contract 
    */
        public static string f_CreatedBy = "NMCreatedBy";
        /** this is the created at for the  contract 
    */
        public static string f_CreatedAt = "NMCreatedAt";
        /** this is the last updated by for the  contract 
    */
        public static string f_LastUpdatedBy = "NMLastUpdatedBy";
        /** this is the last updated at  for the  contract 
    */
        public static string f_LastUpdatedAt = "NMLastUpdatedAt";
        /** this is the field 1 used for future purpose for the  contract 
    */
        public static string f_Field1 = "NMField1";
        /** this is the field 2 used for future purpose for the f contract. 
    */
        public static string f_Field2 = "NMField2";
        /** this is the field 3 used for future purpose for the f contract. 
    */
        public static string f_Field3 = "NMField3";
        /** this is the field 4 used for future purpose for the f contract. 
    */
        public static string f_Field4 = "NMField4";
        /** this is the row state for the f contract. 
    */
        public static string f_RowState = "NMRowState";

        /** It contains the total number of parameters included in the Unified Contract Table. 
     */
        public static int NUMBER_OF_PARAMETERS = 38;

        /** Servlet Name - Used to search for specific data in NMCE token table
    */
        public static string SERVLET_NAME_NMCE_CONTRACTS_SEARCH = "NMCEContractsSearch";

        /** Servlet Name - Used to get contract token details
    */
        public static string SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS = "ListNMCEContracts";


    } // end of class NMCEContractBean
}
