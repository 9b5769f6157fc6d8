using System;

namespace Constants
{
    /**
     * This class contains the various fields relating to NCDEX  Contract
     * information.
     */
    public class NCDEXContractBean
    {
        /** Following are the keys used in accessing NCDEX Instrument Master table fields
     * database. 
     */

        /** Is the unique identifier.
     */
        public static string f_Id = "NCDID";
        /** This is the Timestamp1 of the contract received from the Master .
     */
        public static string f_TimeStamp1 = "NCDTimestamp1";
        /** This is the time the contract record is created locally, not received from the Master
        and not BOD dependent on the vendor's system.
    */
        public static string f_LogTime = "NCDLogTime";
        /** This is the 6 digit token for the instrument. While Futures, Future Options and Index will have a
        prefix of F, O and I respectively ext. FDRCHARCOAL etc. Cash instruments will have just 6 digit alphanumeric token.
    */
        public static string f_Token = "NCDToken";
        /** this is the instrument type like FUTIDX for future index. 
    */
        public static string f_InstrumentType = "NCDInstrumentName";
        /** This is the SYMBOL and the Instrument ID is INDICES(IX)
    */
        public static string f_Symbol = "NCDSymbol";
        /** This is series only for cash market(currently GS, G, PS). 
     * This is blank for all others instruments.
     */
        public static string f_Series = "NCDSeries";
        /** Expiry Date of the contract.
     */
        public static string f_ExpiryDate = "NCDExpiryDate";
        /** Display Expiry Date of the contract.
     */
        public static string f_DisplayExpiryDate = "NCDDisplayExpiryDate";
        /** Strike Price of the option.
     */
        public static string f_StrikePrice = "NCDStrikePrice";
        /** Option Type of the option contract either CA or PA.
     */
        public static string f_OptionType = "NCDOptionType";
        /** Credit rating agency specific rating. Only BLM markets gets this field.
        * It is BOD dependent.
     */
        public static string f_CaLevel = "NCDCALevel";
        /** Indicate if a particular security is permitted to trade or not. Only BLM markets gets this field.
        * It is BOD dependent.
     */
        public static string f_PermittedToTrade = "NCDPermittedToTrade";
        /** 1) Defines total number of units of a security that are available as Issue Capital.
        2) This is updated after Every Disclosure by the company.
        .
     */
        public static string f_IssuedCapital = "NCDIssuedCapital";
        /** Defines the warning percentage for the security.
     */
        public static string f_WarningPercent = "NCDWarningPercent";
        /** Defines the freeze percentage for the security.
     */
        public static string f_FreezePercent = "NCDFreezePercent";
        /** Specifies the credit rating of a security as assigned by the credit   
        rating company.  
     */
        public static string f_CreditRating = "NCDCreditRating";

        /** This field is used to specify eligibility of the security for normal market.
     */
        public static string f_NormalEligibility = "NCDNormalEligibility";
        /** This field is used to specify the trading status of the security for normal market.
     */
        public static string f_NormalStatus = "NCDNormalStatus";
        /** This field is used to specify eligibility of the security for odd lot market.
     */
        public static string f_OddLotEligibility = "NCDOddlotEligibility";
        /** This field is used to specify the trading status of the security for odd lot market.
     */
        public static string f_OddLotStatus = "NCDOddlotStatus";
        /** This field is used to specify eligibility of the security for spot market.
     */
        public static string f_SpotEligibility = "NCDSpotEligibility";
        /** This field is used to specify the trading status of the security for spot market.
     */
        public static string f_SpotStatus = "NCDSpotStatus";
        /** This field is used to specify eligibility of the security for auction market.
     */
        public static string f_AuctionEligibility = "NCDAuctionEligibility";
        /** This field is used to specify the trading status of the security for auction market.
     */
        public static string f_AuctionStatus = "NCDAuctionStatus";
        /** Issue Rate indicates whether its an ASM security or GSM Security
     */
        public static string f_IssueRate = "NCDIssueRate";
        /** Issue Start date gives the date from which the Bond is available for investment.
     */
        public static string f_IssueStartDate = "NCDIssueStartDate";
        /** Interest Payment indicates the interest payment dates.
     */
        public static string f_NorvevoInterestPayment = "NCDInterestPayment";
        /** Issue Maturity date gives the date on which the issuer has arranged to fully redeem the issue.
     */
        public static string f_IssueMaturityDate = "NCDIssueMaturityDate";
        /** Board Lot Quantity is the Quantity in which trading is permitted in the      
        security.
     */
        public static string f_BoardLotQuantity = "NCDBoardLotQuantity";
        /**BLM :: Tick Size is the minimum variation or decimal in the prices of 
        securities which are quoted on the trading platform.	
     */
        public static string f_TickSize = "NCDTickSize";
        /** BLM :: Name of the Company.
     */
        public static string f_Name = "NCDName";
        /** Date on which the company has applied for trading its securities on NORVEVO.
     */
        public static string f_ListingDate = "NCDListingDate";
        /** Date on which the securities were expelled from the segment.
     */
        public static string f_ExpulsionDate = "NCDExpulsionDate";
        /** Last Date on which securities readmitted for trading on NORVEVO.
     */
        public static string f_ReAdmissionDate = "NCDReAdmissionDate";
        /** Record date for the corporate actions.
     */
        public static string f_RecordDate = "NCDRecordDate";
        /** Lower price band for the security.
     */
        public static string f_LowPriceRange = "NCDLowPriceRange";
        /** Higher price band for the security.
     */
        public static string f_HighPriceRange = "NCDHighPriceRange";
        /** Actual Expiry Date of the contract. In case of Index, Indices and Equity this
        will be blank.
     */
        public static string f_ExpiryDate1 = "NCDExpiryDate1";
        /** Start Date for the no delivery period.
     */
        public static string f_NoDeliveryStartDate = "NCDNoDeliveryStartDate";
        /** End Date for the no delivery period.
     */
        public static string f_NoDeliveryEndDate = "NCDNoDeliveryEndDate";
        /** Eligibility Indicator : 0 for Not Eligible, 1 for Eligible
     */
        public static string f_EligibilityIndicator = "NCDEligibilityIndicator";
        /** Start Date for the Book Closure period.
     */
        public static string f_BookClosureStartDate = "NCDBookClosureStartDate";
        /** End Date for the Book Closure period.
     */
        public static string f_BookClosureEndDate = "NCDBookClosureEndDate";
        /** Start Date for the Exercise period.
     */
        public static string f_ExerciseStartDate = "NCDExerciseStartDate";
        /** End Date for the Exercise period.
     */
        public static string f_ExerciseEndDate = "NCDExerciseEndDate";
        /** Old NORVEVO Token number which has undergone corporate action.
     */
        public static string f_OldToken = "NCDOldToken";
        /** Asset Instrument indicates Index.
     */
        public static string f_AssetInstrument = "NCDAssetInstrument";
        /** Nifty or Bank Nifty (For NIFTY future/option this field would remain blank).
     */
        public static string f_AssetName = "NCDAssetName";
        /** Token of the Asset.
     */
        public static string f_AssetToken = "NCDAssetToken";
        /** Intrinsic Value of the Option.
     */
        public static string f_IntrinsicValue = "NCDIntrinsicValue";

        /** Extrinsic Value of the Option.
     */
        public static string f_ExtrinsicValue = "NCDExtrinsicValue";
        /** Applicable Corporate Action sequence.
     */
        public static string f_Purpose = "NCDPurpose";
        /** The time at which a record is updated by the Vendor for the    
        perticular record.
    */
        public static string f_LocalUpdateTime = "NCDLocalUpdateTime";
        /// <summary>
        /// Audit keys for NCDEX contract rows. This class uses the NCD prefix, and the NORVEVO contract
        /// class uses NCN for fields of the same names, so code written for one exchange switches
        /// by choosing the class.
        /// </summary>
        public static string f_CreatedBy = "NCDCreatedBy";
        public static string f_CreatedAt = "NCDCreatedAt";
        public static string f_LastUpdatedBy = "NCDLastUpdatedBy";
        public static string f_LastUpdatedAt = "NCDLastUpdatedAt";
        /// <summary>
        /// Spare keys FIELD1 to FIELD4, spelled in upper case. The MCX and NMCE classes spell
        /// theirs Field1 to Field4.
        /// </summary>
        public static string f_Field1 = "NCDFIELD1";
        public static string f_Field2 = "NCDFIELD2";
        public static string f_Field3 = "NCDFIELD3";
        public static string f_Field4 = "NCDFIELD4";
        /// <summary>
        /// Row state key, in upper case like the spare keys. NORVEVOContractBean also declares
        /// SERVLET_NAME_CONTRACTS_SEARCH, with a different value, so always qualify that name with
        /// its class.
        /// </summary>
        public static string f_RowState = "NCDROWSTATE";

        // For server side
        /** Servlet Name - Used to map NCDEX Contract Token
    */
        public static string SERVLET_NAME_MAP_NCDEX_CONTRACT = "MapNCDEXContracts";
        /** Servlet Name - Used to search for specific data in NCDEX token table
    */
        public static string SERVLET_NAME_CONTRACTS_SEARCH = "NCDEXContractsSearch";
        /** Servlet Name - Used to get the list of NCDEX contract token
    */
        public static string SERVLET_NAME_LIST_NCDEX_CONTRACT = "ListNCDEXContracts";

        /** Following are the keys used in accessing NCDEX Contract Master table
     * fields in the database that is not part of Secondary NCDEX Feed.
     */

        /** This field is used to store MarginPercentage 
     */
        public static string f_MarginPercentage = "NCDMarginPercentage";
        /** This field is used to store MinimumLotQuantity 
     */
        public static string f_MinimumLotQty = "NCDMinimumLotQuantity";
        /** This field is used to TickerSelection 
     */
        public static string f_TickerSelection = "NCDTickerSelection";
        /** This field is used to store EGMAGM
     */
        public static string f_EGMAGM = "NCDEGMAGM";
        /** This field is used to store InterestDivident
     */
        public static string f_InterestDivident = "NCDInterestDivident";
        /** This field is used to store RightsBonus
     */
        public static string f_RightsBonus = "NCDRightsBonus";
        /** This field is used to store MFAON
     */
        public static string f_MFAON = "NCDMFAON";
        /** This field is used to store Remarks
     */
        public static string f_Remarks = "NCDRemarks";
        /** This field is used to store Exstyle
     */
        public static string f_Exstyle = "NCDExStyle";
        /** This field is used to store ExAllowed
     */
        public static string f_ExAllowed = "NCDExAllowed";
        /** This field is used to store ExRejectionAllowed
     */
        public static string f_ExRejectionAllowed = "NCDExRejectionAllowed";
        /** This field is used to store p1Allowed
     */
        public static string f_p1Allowed = "NCDP1Allowed";
        /** This field is used to store CheckSum
     */
        public static string f_CheckSum = "NCDCheckSum";
        /** This field is used to store IsCorporateAdjusted
     */
        public static string f_IsCorporateAdjusted = "NCDIsCorporateAdjusted";
        /** This field is used to store BasePrice
     */
        public static string f_BasePrice = "NCDBasePrice";
        /** This field is used to store DeleteFlag
     */
        public static string f_DeleteFlag = "NCDDeleteFlag";

    } // end of class NCDEXContractBean
}
