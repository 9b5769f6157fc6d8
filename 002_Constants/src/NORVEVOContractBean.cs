using System;

namespace Constants
{
    /**
     * This class contains the various fields relating to NORVEVO Contract
     * information.
     */
    public class NORVEVOContractBean
    {
        /** Following are the keys used in accessing NORVEVO Instrument Master table fields
     * database. 
     */

        /** Is the unique identifier.
     */
        public static string f_Id = "NCNID";
        /** This is the Timestamp1 of the contract received from the Master .
     */
        public static string f_TimeStamp1 = "NCNTimestamp1";
        /** This is the time the contract record is created locally, not received from the Master
        and not BOD dependent on the vendor's system.
    */
        public static string f_LogTime = "NCNLogTime";
        /** This is the 6 digit token for the instrument. While Futures, Future Options and Index will have a
        prefix of F, O and I respectively ext. FDRCHARCOAL etc. Cash instruments will have just 6 digit alphanumeric token.
    */
        public static string f_Token = "NCNToken";
        /** this is the instrument type like FUTIDX for future index. 
    */
        public static string f_InstrumentType = "NCNInstrumentName";
        /** This is the SYMBOL and the Instrument ID is INDICES(IX)
    */
        public static string f_Symbol = "NCNSymbol";
        /** This is series only for cash market(currently GS, G, PS). 
     * This is blank for all others instruments.
     */
        public static string f_Series = "NCNSeries";
        /** Expiry Date of the contract.
     */
        public static string f_ExpiryDate = "NCNExpiryDate";
        /** Display Expiry Date of the contract.
     */
        public static string f_DisplayExpiryDate = "DisplayExpiryDate";
        /** Strike Price of the option.
     */
        public static string f_StrikePrice = "NCNStrikePrice";
        /** Option Type of the option contract either CA or PA.
     */
        public static string f_OptionType = "NCNOptionType";
        /** Credit rating agency specific rating. Only BLM markets gets this field.
        * It is BOD dependent.
     */
        public static string f_CaLevel = "NCNCALevel";
        /** Indicate if a particular security is permitted to trade or not. Only BLM markets gets this field.
        * It is BOD dependent.
     */
        public static string f_PermittedToTrade = "NCNPermittedToTrade";
        /** 1) Defines total number of units of a security that are available as Issue Capital.
        2) This is updated after Every Disclosure by the company.
        .
     */
        public static string f_IssuedCapital = "NCNIssuedCapital";
        /** Defines the warning percentage for the security.
     */
        public static string f_WarningPercent = "NCNWarningPercent";
        /** Defines the freeze percentage for the security.
     */
        public static string f_FreezePercent = "NCNFreezePercent";
        /** Specifies the credit rating of a security as assigned by the credit   
        rating company.  
     */
        public static string f_CreditRating = "NCNCreditRating";

        /** This field is used to specify eligibility of the security for normal market.
     */
        public static string f_NormalEligibility = "NCNNormalEligibility";
        /** This field is used to specify the trading status of the security for normal market.
     */
        public static string f_NormalStatus = "NCNNormalStatus";
        /** This field is used to specify eligibility of the security for odd lot market.
     */
        public static string f_OddLotEligibility = "NCNOddlotEligibility";
        /** This field is used to specify the trading status of the security for odd lot market.
     */
        public static string f_OddLotStatus = "NCNOddlotStatus";
        /** This field is used to specify eligibility of the security for spot market.
     */
        public static string f_SpotEligibility = "NCNSpotEligibility";
        /** This field is used to specify the trading status of the security for spot market.
     */
        public static string f_SpotStatus = "NCNSpotStatus";
        /** This field is used to specify eligibility of the security for auction market.
     */
        public static string f_AuctionEligibility = "NCNAuctionEligibility";
        /** This field is used to specify the trading status of the security for auction market.
     */
        public static string f_AuctionStatus = "NCNAuctionStatus";
        /** Issue Rate indicates whether its an ASM security or GSM Security
     */
        public static string f_IssueRate = "NCNIssueRate";
        /** Issue Start date gives the date from which the Bond is available for investment.
     */
        public static string f_IssueStartDate = "NCNIssueStartDate";
        /** Interest Payment indicates the interest payment dates.
     */
        public static string f_NorvevoInterestPayment = "NORVEVOInterestPayment";
        /** Issue Maturity date gives the date on which the issuer has arranged to fully redeem the issue.
     */
        public static string f_IssueMaturityDate = "NCNIssueMaturityDate";
        /** Board Lot Quantity is the Quantity in which trading is permitted in the      
        security.
     */
        public static string f_BoardLotQuantity = "NCNBoardLotQuantity";
        /**BLM :: Tick Size is the minimum variation or decimal in the prices of 
        securities which are quoted on the trading platform.	
     */
        public static string f_TickSize = "NCNTickSize";
        /** BLM :: Name of the Company.
     */
        public static string f_Name = "NCNName";
        /** Date on which the company has applied for trading its securities on NORVEVO.
     */
        public static string f_ListingDate = "NCNListingDate";
        /** Date on which the securities were expelled from the segment.
     */
        public static string f_ExpulsionDate = "NCNExpulsionDate";
        /** Last Date on which securities readmitted for trading on NORVEVO.
     */
        public static string f_ReAdmissionDate = "NCNReAdmissionDate";
        /** Record date for the corporate actions.
     */
        public static string f_RecordDate = "NCNRecordDate";
        /** Lower price band for the security.
     */
        public static string f_LowPriceRange = "NCNLowPriceRange";
        /** Higher price band for the security.
     */
        public static string f_HighPriceRange = "NCNHighPriceRange";
        /** Actual Expiry Date of the contract. In case of Index, Indices and Equity this
        will be blank.
     */
        public static string f_ExpiryDate1 = "NCNExpiryDate1";
        /** Start Date for the no delivery period.
     */
        public static string f_NoDeliveryStartDate = "NCNNoDeliveryStartDate";
        /** End Date for the no delivery period.
     */
        public static string f_NoDeliveryEndDate = "NCNNoDeliveryEndDate";
        /** Eligibility Indicator : 0 for Not Eligible, 1 for Eligible
     */
        public static string f_EligibilityIndicator = "NCNEligibilityIndicator";
        /** Start Date for the Book Closure period.
     */
        public static string f_BookClosureStartDate = "NCNBookClosureStartDate";
        /** End Date for the Book Closure period.
     */
        public static string f_BookClosureEndDate = "NCNBookClosureEndDate";
        /** Start Date for the Exercise period.
     */
        public static string f_ExerciseStartDate = "NCNExerciseStartDate";
        /** End Date for the Exercise period.
     */
        public static string f_ExerciseEndDate = "NCNExerciseEndDate";
        /** Old NORVEVO Token number which has undergone corporate action.
     */
        public static string f_OldToken = "NCNOldToken";
        /** Asset Instrument indicates Index.
     */
        public static string f_AssetInstrument = "NCNAssetInstrument";
        /** Nifty or Bank Nifty (For NIFTY future/option this field would remain blank).
     */
        public static string f_AssetName = "NCNAssetName";
        /** Token of the Asset.
     */
        public static string f_AssetToken = "NCNAssetToken";
        /** Intrinsic Value of the Option.
     */
        public static string f_IntrinsicValue = "NCNIntrinsicValue";

        /** Extrinsic Value of the Option.
     */
        public static string f_ExtrinsicValue = "NCNExtrinsicValue";
        /** Applicable Corporate Action sequence.
     */
        public static string f_Purpose = "NCNPurpose";
        /** The time at which a record is updated by the Vendor for the    
        perticular record.
    */
        public static string f_LocalUpdateTime = "NCNLocalUpdateTime";
        /** Security Id of the Instrument. This key is applicable only if we are using BSE or NSC
     security.
    */
        public static string f_ScId = "NCNSCID";

        /// <summary>
        /// Audit keys for NORVEVO contract rows, prefixed NCN. The NCDEX class holds the same field
        /// names under NCD.
        /// </summary>
        public static string f_CreatedBy = "NCNCreatedBy";
        public static string f_CreatedAt = "NCNCreatedAt";
        public static string f_LastUpdatedBy = "NCNLastUpdatedBy";
        public static string f_LastUpdatedAt = "NCNLastUpdatedAt";
        /// <summary>
        /// Spare keys FIELD1 to FIELD4, spelled in upper case.
        /// </summary>
        public static string f_Field1 = "NCNFIELD1";
        public static string f_Field2 = "NCNFIELD2";
        public static string f_Field3 = "NCNFIELD3";
        public static string f_Field4 = "NCNFIELD4";
        /// <summary>
        /// Row state key. The parameter count below is a fixed number, so change it by hand when a
        /// key is added or removed. NCDEXContractBean declares a field with the same name as
        /// SERVLET_NAME_CONTRACTS_SEARCH here but gives it a different value, so qualify it with
        /// the class.
        /// </summary>
        public static string f_RowState = "NCNROWSTATE";

        /** It contains the total number of parameters included in the NORVEVOContract Table table. 
     */
        public static int NUMBER_OF_NSECONTRACT_PARAMETERS = 63;

        // For server side
        /** Servlet Name - Used to map NORVEVO Contract Token
    */
        public static string SERVLET_NAME_MAP_NORVEVO_CONTRACT = "MapNORVEVOContracts";
        /** Servlet Name - Used to get the list of NORVEVO contract token
    */
        public static string SERVLET_NAME_LIST_NORVEVO_CONTRACT = "ListNORVEVOContract";
        /** Servlet Name - Used to search for specific data in unified token table
    */
        public static string SERVLET_NAME_CONTRACTS_SEARCH = "ContractsSearch";

    } // end of class NORVEVOContractBean
}
