/*
 * Maps contract margin fields to CM-prefixed columns. These cover owner, portfolio, exchange,
 * segment and contract ids, instrument details, a group, and three margin type and value pairs
 * (plain, special, lien). Audit columns, spare fields, a row state and a market follow. The class
 * also names five servlets for adding, editing, pre-editing, listing and deleting margins.
 */
using System;

namespace Constants
{
    public class ContractMarginBean
    {
        public static String f_Id = "CMID";
        public static String f_UsId = "CMUSID";
        public static String f_PfId = "CMPFID";
        public static String f_ExId = "CMEXID";
        /// <summary>
        /// f_SegmentId and f_SgId are two separate columns, CMSegmentId and CMSGId.
        /// </summary>
        public static String f_SegmentId = "CMSegmentId";
        public static String f_SgId = "CMSGId";
        public static String f_CnId = "CMCNID";
        public static String f_InstrumentName = "CMInstrumentName";
        public static String f_Symbol = "CMSymbol";
        public static String f_Series = "CMSeries";
        public static String f_ExpiryDate = "CMExpiryDate";
        public static String f_StrikePrice = "CMStrikePrice";
        public static String f_OptionType = "CMOptionType";
        public static String f_Group = "CMGroup";
        /// <summary>
        /// Each margin kind stores a type column next to a value column, read as pairs: MarginType
        /// with Value, SpecialMarginType with SpecialValue, and LienMarginType with LienValue.
        /// </summary>
        public static String f_MarginType = "CMMarginType";
        public static String f_Value = "CMValue";
        public static String f_SpecialMarginType = "CMSpecialMarginType";
        public static String f_SpecialValue = "CMSpecialValue";
        public static String f_LienMarginType = "CMLienMarginType";
        public static String f_LienValue = "CMLienValue";
        public static String f_CreatedAt = "CMCREATEDAT";
        public static String f_CreatedBy = "CMCREATEDBY";
        public static String f_LastUpdatedAt = "CMLASTUPDATEDAT";
        public static String f_LastUpdatedBy = "CMLASTUPDATEDBY";
        public static String f_Field1 = "CMFIELD1";
        public static String f_Field2 = "CMFIELD2";
        public static String f_Field3 = "CMFIELD3";
        public static String f_Field4 = "CMFIELD4";
        public static String f_RowState = "CMROWSTATE";
        public static String f_Market = "CMMarket";

        /// <summary>
        /// A fixed integer typed in by hand; it does not follow changes to the field list.
        /// </summary>
        public static int NUMBER_OF_CONTRACTMARGIN_PARAMETERS = 29;

        public static String SERVLET_NAME_ADD_CONTRACT_MARGIN = "AddContractMargin";
        public static String SERVLET_NAME_EDIT_CONTRACT_MARGIN = "EditContractMargin";
        public static String SERVLET_NAME_PREEDIT_CONTRACT_MARGIN = "PreEditContractMargin";
        public static String SERVLET_NAME_LIST_CONTRACT_MARGIN = "ListContractMargin";
        public static String SERVLET_NAME_DELETE_CONTRACT_MARGIN = "DeleteContractMargin";
    }
}
