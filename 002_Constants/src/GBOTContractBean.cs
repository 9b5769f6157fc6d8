/*
 * Names the columns of a contract record, each prefixed GB, as static string fields that other
 * code can use instead of literals. After the column names come a hand-kept count, two further
 * column names, and two servlet names that are not columns. The public constructor does nothing,
 * because every member is static and an instance carries no data of its own.
 */
namespace Constants
{
    public class GBOTContractBean
    {
        public static string f_Id = "GBID";
        public static string f_SequenceId = "GBSequenceId";
        public static string f_InstrumentName = "GBInstrumentName";
        public static string f_InstrumentId = "GBInstrumentId";
        public static string f_Token = "GBToken";
        public static string f_UnderlyingAsset = "GBUnderlyingAsset";
        public static string f_ContractCode = "GBContractCode";
        public static string f_StrikePrice = "GBStrikePrice";
        public static string f_OptionType = "GBOptionType";
        public static string f_CommodityAsset = "GBCommodityAsset";
        public static string f_CommodityGroup = "GBCommodityGroup";
        public static string f_ExpiryDate = "GBExpiryDate";
        /// <summary>
        /// GBDisplayExpiryDate is a separate column from GBExpiryDate, not another name for it.
        /// </summary>
        public static string f_DisplayExpiryDate = "GBDisplayExpiryDate";
        public static string f_BasePrice = "GBBasePrice";
        public static string f_ContractDescription = "GBContractDescription";
        public static string f_QuotationUnit = "GBQuotationUnit";
        public static string f_QuotationMetric = "GBQuotationMetric";
        public static string f_BoardLot = "GBBoardLot";
        public static string f_PriceTick = "GBPriceTick";
        public static string f_NearMonthContract = "GBNearMonthContract";
        public static string f_FarMonthContract = "GBFarMonthContract";
        public static string f_StartDate = "GBStartDate";
        public static string f_EndDate = "GBEndDate";
        public static string f_TenderStartDate = "GBTenderStartDate";
        public static string f_TenderEndDate = "GBTenderEndDate";
        public static string f_DeliveryStartDate = "GBDeliveryStartDate";
        public static string f_DeliveryEndDate = "GBDeliveryEndDate";
        public static string f_MarginIndicator = "GBMarginIndicator";
        public static string f_RegularBuyMargin = "GBRegularBuyMargin";
        public static string f_RegularSellMargin = "GBRegularSellMargin";
        public static string f_SpecialBuyMargin = "GBSpecialBuyMargin";
        public static string f_SpecialSellMargin = "GBSpecialSellMargin";
        public static string f_TenderBuyMargin = "GBTenderBuyMargin";
        public static string f_TenderSellMargin = "GBTenderSellMargin";
        public static string f_DeliveryBuyMargin = "GBDeliveryBuyMargin";
        public static string f_DeliverySellMargin = "GBDeliverySellMargin";
        public static string f_LimitForAllClient = "GBLimitForAllClient";
        public static string f_LimitOnlyAllClient = "GBLimitOnlyAllClient";
        public static string f_LimitOnlyAllOwn = "GBLimitOnlyAllOwn";
        public static string f_LimitPerClient = "GBLimitPerClient";
        public static string f_LimitPerOwn = "GBLimitPerOwn";
        public static string f_Deleted = "GBDeleted";
        public static string f_Remarks = "GBRemarks";
        public static string f_CreatedBy = "GBCreatedBy";
        public static string f_CreatedAt = "GBCreatedAt";
        public static string f_LastUpdatedBy = "GBLastUpdatedBy";
        public static string f_LastUpdatedAt = "GBLastUpdatedAt";
        /// <summary>
        /// These values use mixed-case GBField1 and GBRowState, unlike the all-upper-case FIELD and
        /// ROWSTATE names in the other record classes.
        /// </summary>
        public static string f_Field1 = "GBField1";
        public static string f_Field2 = "GBField2";
        public static string f_Field3 = "GBField3";
        public static string f_Field4 = "GBField4";
        public static string f_RowState = "GBRowState";

        /// <summary>
        /// This is a literal 51, not computed from the fields. Fifty-two column fields are declared
        /// above it and two more below, so the number has to be kept in step by hand.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 51;

        /// <summary>
        /// Declared after the count, these two columns are not covered by any position it implies.
        /// </summary>
        public static string f_PQFactor = "GBPQFactor";
        public static string f_TradingUnit = "GBTradingUnit";

      
        /// <summary>
        /// These hold servlet names, not column names.
        /// </summary>
        public static string SERVLET_NAME_GBOT_CONTRACTS_SEARCH = "GBOTContractsSearch";
        public static string SERVLET_NAME_GET_GBOT_CONTRACT_DETAILS = "ListGBOTContracts";

        /// <summary>
        /// The constructor sets nothing, since the class has no instance fields.
        /// </summary>
        public GBOTContractBean()
        {
        }
    }
}
