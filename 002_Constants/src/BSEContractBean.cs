/*
 * Maps contract master fields to BCN-prefixed column names. These cover token and instrument type,
 * product, asset and script ids, series data, multiplier and lot sizes, option details, near and
 * far month series ids, start and expiry dates, and price formatting such as the decimal locator
 * and tick size. Audit columns, four spare fields, a row state and two servlet names for searching
 * and listing contracts complete the class. NUMBER_OF_PARAMETERS records the field count by hand.
 */
using System;

namespace Constants
{
    public class BSEContractBean
    {
        public static String f_Id = "BCNID";
        public static String f_Token = "BCNToken";
        public static String f_InstrumentType = "BCNInstrumentType";
        public static String f_ProductId = "BCNProductId";
        public static String f_ProductType = "BCNProductType";
        public static String f_ProductCode = "BCNProductCode";
        public static String f_AssetId = "BCNAssetId";
        public static String f_AssetCode = "BCNAssetCode";
        public static String f_AssetType = "BCNAssetType";
        public static String f_ScriptId = "BCNScriptId";
        public static String f_SeriesType = "BCNSeriesType";
        public static String f_SeriesName = "BCNSeriesName";

        public static String f_Multiplier = "BCNMultiplier";
        public static String f_MarketLot = "BCNMarketLot";
        public static String f_CeilingDepth = "BCNCeilingDepth";
        public static String f_CallPut = "BCNCallPut";
        public static String f_OptionStyle = "BCNOptionStyle";
        public static String f_StrikePrice = "BCNStrikePrice";
        public static String f_NearMonthSeriesId = "BCNNearMonthSeriesId";
        public static String f_FarMonthSeriesId = "BCNFarMonthSeriesId";
        public static String f_StartDate = "BCNStartDate";
        public static String f_ExpiryDate = "BCNExpiryDate";
        public static String f_DisplayExpiryDate = "BCNDisplayExpiryDate";
        public static String f_ContractMonth = "BCNContractMonth";

        public static String f_DecimalLocator = "BCNDecimalLocator";
        public static String f_SeriesCode = "BCNSeriesCode";
        public static String f_SettlementType = "BCNSettlementType";
        /// <summary>
        /// The field name says Pq while the column text is upper-case PQ.
        /// </summary>
        public static String f_PqFactor = "BCNPQFactor";
        public static String f_TickSize = "BCNTickSize";
        public static String f_CreatedBy = "BCNCreatedBy";
        public static String f_CreatedAt = "BCNCreatedAt";
        public static String f_LastUpdatedBy = "BCNLastUpdatedBy";
        public static String f_LastUpdatedAt = "BCNLastUpdatedAt";
        public static String f_Field1 = "BCNField1";

        public static String f_Field2 = "BCNField2";
        public static String f_Field3 = "BCNField3";
        public static String f_Field4 = "BCNField4";
        public static String f_RowState = "BCNRowState";

        /// <summary>
        /// Equals the 38 column fields above, grouped by blank lines as 12, 12, 10 and 4. It is a
        /// fixed number, so a new column needs this value edited as well.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 38;

        public static String SERVLET_NAME_BSE_CONTRACTS_SEARCH = "BSEContractsSearch";
        /// <summary>
        /// The details servlet name starts with List rather than Get, so it differs from the
        /// wording of its field name.
        /// </summary>
        public static String SERVLET_NAME_GET_BSE_CONTRACT_DETAILS = "ListBSEContracts";
    }
}
