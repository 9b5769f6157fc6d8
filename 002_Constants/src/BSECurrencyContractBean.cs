/*
 * Mirrors BSEContractBean's column layout field for field, with every column prefixed BCC instead
 * of BCN. It has its own search and list servlet names. Because the two classes are separate, a
 * column added to one does not appear in the other.
 */
using System;

namespace Constants
{
    public class BSECurrencyContractBean
    {
        public static String f_Id = "BCCID";
        public static String f_Token = "BCCToken";
        public static String f_InstrumentType = "BCCInstrumentType";
        public static String f_ProductId = "BCCProductId";
        public static String f_ProductType = "BCCProductType";
        public static String f_ProductCode = "BCCProductCode";
        public static String f_AssetId = "BCCAssetId";
        public static String f_AssetCode = "BCCAssetCode";
        public static String f_AssetType = "BCCAssetType";
        public static String f_ScriptId = "BCCScriptId";
        public static String f_SeriesType = "BCCSeriesType";
        public static String f_SeriesName = "BCCSeriesName";

        public static String f_Multiplier = "BCCMultiplier";
        public static String f_MarketLot = "BCCMarketLot";
        public static String f_CeilingDepth = "BCCCeilingDepth";
        public static String f_CallPut = "BCCCallPut";
        public static String f_OptionStyle = "BCCOptionStyle";
        public static String f_StrikePrice = "BCCStrikePrice";
        public static String f_NearMonthSeriesId = "BCCNearMonthSeriesId";
        public static String f_FarMonthSeriesId = "BCCFarMonthSeriesId";
        public static String f_StartDate = "BCCStartDate";
        public static String f_ExpiryDate = "BCCExpiryDate";
        public static String f_DisplayExpiryDate = "BCCDisplayExpiryDate";
        public static String f_ContractMonth = "BCCContractMonth";

        public static String f_DecimalLocator = "BCCDecimalLocator";
        public static String f_SeriesCode = "BCCSeriesCode";
        public static String f_SettlementType = "BCCSettlementType";
        /// <summary>
        /// As in BSEContractBean, the field says Pq while the column text uses upper-case PQ.
        /// </summary>
        public static String f_PqFactor = "BCCPQFactor";
        public static String f_TickSize = "BCCTickSize";
        public static String f_CreatedBy = "BCCCreatedBy";
        public static String f_CreatedAt = "BCCCreatedAt";
        public static String f_LastUpdatedBy = "BCCLastUpdatedBy";
        public static String f_LastUpdatedAt = "BCCLastUpdatedAt";
        public static String f_Field1 = "BCCField1";

        public static String f_Field2 = "BCCField2";
        public static String f_Field3 = "BCCField3";
        public static String f_Field4 = "BCCField4";
        public static String f_RowState = "BCCRowState";

        /// <summary>
        /// 38 again, matching the same four groups of 12, 12, 10 and 4 fields above.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 38;

        public static String SERVLET_NAME_BSE_CURRENCY_CONTRACTS_SEARCH = "BSECurrencyContractsSearch";
        /// <summary>
        /// The field name has Currency in mixed case inside an otherwise upper-case name, so it
        /// must be referenced exactly as spelled.
        /// </summary>
        public static String SERVLET_NAME_GET_BSE_Currency_CONTRACT_DETAILS = "ListBSECurrencyContracts";
    }
}
