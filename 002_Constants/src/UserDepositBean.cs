/*
 * String keys for one user deposit row, plus the four handler names that list, pre-edit, add and
 * edit deposits. The keys cover the owner and profile, and where the deposit applies: category,
 * exchange, market, segment and order type. They also cover the amounts that make it up, validity,
 * audit stamps with login names, four spare fields and a row state.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Column names of the UserDeposits table, each prefixed "UD", and the deposit handler
    /// names.
    /// </summary>
    public class UserDepositBean
    {
        public static String f_Id = "UDID";
        /// <summary>
        /// A sequence id kept apart from the row id in UDID.
        /// </summary>
        public static String f_SequenceId = "UDSEQUENCEID";
        public static String f_UsId = "UDUSID";
        public static String f_UsBackOfficeId = "UDUSBackOfficeID";
        /// <summary>
        /// "UDPFID" is "UD" followed by ProfileBean.f_Id, "PFID".
        /// </summary>
        public static String f_ProfileId = "UDPFID";
        public static String f_Category = "UDCategory";
        public static String f_Exchange = "UDExchange";
        public static String f_Market = "UDMARKET";
        public static String f_Segment = "UDSEGMENT";
        public static String f_OrderType = "UDOrderType";
        public static String f_Deposit = "UDDeposit";
        public static String f_DepositLevel = "UDDepositLevel";
        public static String f_BankTransferAmount = "UDBankTransferAmount";
        public static String f_LedgerAmount = "UDLedgerAmount";
        public static String f_NonCashComponent = "UDNonCashComponent";
        /// <summary>
        /// Three numbered amount columns whose meaning is not given here, apart from the named
        /// amounts above.
        /// </summary>
        public static String f_Amount1 = "UDAmount1";
        public static String f_Amount2 = "UDAmount2";
        public static String f_Amount3 = "UDAmount3";
        public static String f_MarkToMarketFactor = "UDMarkToMarketFactor";
        public static String f_ValidTill = "UDValidTill";
        public static String f_CreatedBy = "UDCreatedBy";
        /// <summary>
        /// Creation and last update each keep a user key, a login and a time, in three separate
        /// columns.
        /// </summary>
        public static String f_CreatedByLogin = "UDCreatedByLogin";
        public static String f_CreatedAt = "UDCreatedAt";
        public static String f_LastUpdatedBy = "UDLastUpdatedBy";
        public static String f_LastUpdatedByLogin = "UDLastUpdatedByLogin";
        public static String f_LastUpdatedAt = "UDLastUpdatedAt";
        public static String f_Field1 = "UDFIELD1";
        public static String f_Field2 = "UDFIELD2";
        public static String f_Field3 = "UDFIELD3";
        public static String f_Field4 = "UDFIELD4";
        public static String f_RowState = "UDROWSTATE";

        public static String SERVLET_NAME_LIST_USER_DEPOSIT = "ListUserDeposit";
        public static String SERVLET_NAME_USERDEPOSIT_PREEDIT = "PreEditUserDeposit";
        public static String SERVLET_NAME_USERDEPOSIT_ADD = "AddUserDeposit";
        public static String SERVLET_NAME_USERDEPOSIT_EDIT = "EditUserDeposit";
    }
}
