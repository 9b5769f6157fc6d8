/*
 * Names the columns of an exercise record. Each static string field holds one column name prefixed
 * EX, so other code can refer to a column through a field instead of a literal. A hand-kept count
 * of the fields closes the class. Every field is static and non-readonly, so a reassignment is
 * seen by all code in the process.
 */
namespace Constants
{
    /// <summary>
    /// This bean class defines the structure to be followed by Exercises, that will be placed in the Exercise table
    /// </summary>
    public class ExerciseBean
    {
        public static string f_Id = "EXID";
        public static string f_MessageId = "EXMessageId";
        public static string f_TableName = "EXTableName";
        public static string f_Direction = "EXDirection";
        public static string f_Source = "EXSource";
        public static string f_Destination = "EXDestination";
        public static string f_Market = "EXMarket";
        public static string f_Segment = "EXSegment";
        /// <summary>
        /// The column name held here is EXNSEToken, not text matching the field's name, so search
        /// by the value when tracing this column.
        /// </summary>
        public static string f_NorvevoToken = "EXNSEToken";
        public static string f_BseToken = "EXBSEToken";
        public static string f_Token = "EXToken";
        public static string f_IsInNumber = "EXISINNumber";
        public static string f_InstrumentName = "EXInstrumentName";
        public static string f_Symbol = "EXSymbol";
        public static string f_Series = "EXSeries";
        public static string f_ExpiryDate = "EXExpiryDate";
        public static string f_StrikePrice = "EXStrikePrice";
        public static string f_OptionType = "EXOptionType";
        public static string f_MessageType = "EXMessageType";
        public static string f_Type = "EXType";
        public static string f_TimeStamp = "EXTimestamp";
        public static string f_LogTime = "EXLogTime";
        public static string f_AlphaChar = "EXAlphaChar";
        public static string f_TransactionCode = "EXTransactionCode";
        public static string f_ErrorCode = "EXErrorCode";
        public static string f_Timestamp1 = "EXTimestamp1";
        public static string f_Timestamp2 = "EXTimestamp2";
        /// <summary>
        /// The value is EXUSID in upper case, and f_AdminUsId further down holds EXAdminUSID in the
        /// same style.
        /// </summary>
        public static string f_UsId = "EXUSID";
        public static string f_BackOfficeId = "EXBackOfficeId";
        public static string f_ExLevel = "EXEXLevel";
        public static string f_Flag = "EXFlag";
        /// <summary>
        /// The value spells EXExplNumber, which differs from the field name f_ExpInumber.
        /// </summary>
        public static string f_ExpInumber = "EXExplNumber";
        public static string f_MarketType = "EXMarketType";
        public static string f_Quantity = "EXQuantity";
        public static string f_ProClient = "EXProClient";
        public static string f_ExerciseType = "EXExerciseType";
        public static string f_EntryDatetime = "EXEntryDateTime";
        public static string f_BranchId = "EXBranchId";
        public static string f_TraderId = "EXTraderId";
        public static string f_BrokerId = "EXBrokerId";
        public static string f_Remarks = "EXRemarks";
        public static string f_Participant = "EXParticipant";
        public static string f_AdminUsId = "EXAdminUSID";
        public static string f_Reason = "EXReason";
        public static string f_Status = "EXStatus";
        public static string f_ExpectedApproverId = "EXExpectedApproverID";
        public static string f_ActualApproverId = "EXActualApproverId";
        public static string f_ApproverRemarks = "EXApproverRemarks";
        public static string f_Delivery = "EXDelivery";
        public static string f_BuySell = "EXBuySellIndicator";
        /// <summary>
        /// This field holds EXWarehouse, and the next field and f_CounterPartyTraderId likewise
        /// hold names that differ from their field names.
        /// </summary>
        public static string f_WarehouseLocation = "EXWarehouse";
        public static string f_Dematerialized = "EXDematerialized";
        public static string f_CounterPartyTraderId = "EXCounterPartyTradingMemberId";
        public static string f_CounterPartyClientCode = "EXCounterPartyClientCode";
        public static string f_CounterPartyParticipant = "EXCounterPartyParticipant";
        public static string f_CreatedBy = "EXCreatedBy";
        public static string f_CreatedAt = "EXCreatedAt";
        public static string f_LastUpdatedBy = "EXLastUpdatedBy";
        public static string f_LastUpdatedAt = "EXLastUpdatedAt";
        /// <summary>
        /// Four general-purpose columns, EXFIELD1 to EXFIELD4, written in upper case like
        /// EXROWSTATE.
        /// </summary>
        public static string f_Field1 = "EXFIELD1";
        public static string f_Field2 = "EXFIELD2";
        public static string f_Field3 = "EXFIELD3";
        public static string f_Field4 = "EXFIELD4";
        public static string f_RowState = "EXROWSTATE";
        /// <summary>
        /// This holds the same column name as f_CreatedBy, so two fields point to one column, and
        /// reassigning either one does not change the other.
        /// </summary>
        public static string t_CreatorColumnName = "EXCreatedBy";
        public static string f_CheckFlag = "EXCHECKFLAG";

        /// <summary>
        /// The value 66 equals the number of string fields declared above it, counting
        /// t_CreatorColumnName. It is typed by hand, so it must be updated whenever a field is
        /// added or removed.
        /// </summary>
        public static int NUMBER_OF_EXERCISE_PARAMETERS = 66;
    }
}
