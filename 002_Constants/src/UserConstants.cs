/*
 * Request parameter names and handler addresses shared by the user administration screens. Most
 * parameter names are lower-case keys. SERVLET_ values are bare handler names, while URL_ values
 * begin with "/". A new entry should keep the form of its group.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Request parameter names and servlet paths for users, employees, IP addresses, exchange
    /// identifiers, deposits, formulas and the personal portfolio.
    /// </summary>
    public class UserConstants
    {
        // Request Parameters
        public static String PARAMROWCOUNT = "rowcount";
        /// <summary>
        /// User id, login id and the "LoginId" key of PARAMLoginID are three separate request keys.
        /// </summary>
        public static String PARAMUSERID = "userid";
        public static String PARAMUSERLOGINID = "userloginid";
        public static String PARAMUSERFIRSTNAME = "userfirstname";
        public static String PARAMUSERBACKOFFICEID = "userbackofficeid";
        /// <summary>
        /// This is the only key in this group that is not all lower case.
        /// </summary>
        public static String PARAMLoginID = "LoginId";
        public static String PARAMUSERSTATUS = "userstatus";
        public static String PARAMUSERACCESSMODE = "useraccessmode";
        public static String PARAMUSEROWNERLOGINID = "userownerloginid";

        /// <summary>
        /// Employee keys: one employee user id, plus keys for the users to add and the users to
        /// delete.
        /// </summary>
        public static String PARAMEMPLOYEEUSERID = "employeeuserid";
        public static String PARAMEMPLOYEEADDUSERS = "employeeaddusers";
        public static String PARAMEMPLOYEEDELETEUSERS = "employeedeleteusers";

        public static String PARAMIPADDRESSID = "ipaddressid";

        /// <summary>
        /// Keys of one exchange identifier row: its id, the exchange, market and segment it covers,
        /// and the broker and trader ids.
        /// </summary>
        public static String PARAMUSEREXCHANGEIDENTIFIERID = "userexchangeidentifierid";
        public static String PARAMUSEREXCHANGE = "userexchange";
        public static String PARAMUSERMARKET = "usermarket";
        public static String PARAMUSERSEGMENT = "usersegment";
        public static String PARAMUSEREXCHANGEBRID = "userexchangebrid";
        public static String PARAMUSEREXCHANGETRADERID = "userexchangetraderid";

        public static String PARAMDEPOSITDETAILTYPE = "depositdetailtype";
        /// <summary>
        /// FREE and REMAINING are upper-case values rather than key names, despite their PARAM
        /// prefix.
        /// </summary>
        public static String PARAMVALUEDEPOSITDETAILTYPEFREE = "FREE";
        public static String PARAMVALUEDEPOSITDETAILTYPEREMAINING = "REMAINING";
        /// <summary>
        /// These two keys name the two ends of a deposit transfer date range.
        /// </summary>
        public static String PARAMDEPOSITTRANSFERSTARTDATE = "deposittransferstartdate";
        public static String PARAMDEPOSITTRANSFERENDDATE = "deposittransferenddate";
        public static String PARAMTRANSACTIONTYPE = "transactiontype";
        public static String PARAMUSERDEPOSITTRANSFERAMOUNT = "userdeposittransferamount";
        /// <summary>
        /// These keys give the destination of a deposit transfer, by category, exchange, market and
        /// segment.
        /// </summary>
        public static String PARAMUSERDEPOSITTOCATEGORY = "userdeposittocategory";
        public static String PARAMUSERDEPOSITTOEXCHANGE = "userdeposittoexchange";
        public static String PARAMUSERDEPOSITTOMARKET = "userdeposittomarket";
        public static String PARAMUSERDEPOSITTOSEGMENT = "userdeposittosegment";
        /// <summary>
        /// One-letter codes: "T" for a transfer and "P" for a payout.
        /// </summary>
        public static String TRANSACTION_TYPE_TRANSFER = "T";
        public static String TRANSACTION_TYPE_PAYOUT = "P";

        /// <summary>
        /// Portfolio keys; the trailing 1 or 2 in a field name does not appear in its value.
        /// </summary>
        public static String PARAMQUANTITY1 = "quantity";
        public static String PARAMPRICE1 = "price";
        public static String PARAMCPFID1 = "cpfid";
        /// <summary>
        /// This holds the same text, "cpfid", as PARAMCPFID1, so both fields name one request key.
        /// </summary>
        public static String PARAMCPFID2 = "cpfid";
        public static String PARAMPORTFOLIOTYPE1 = "portfoliotype";
        public static String PARAMFROMDATE1 = "fromdate";
        public static String PARAMTODATE1 = "todate";
        public static String PARAMSAUDADATE1 = "saudadate";

        //Servlet Uri
        public static String SERVLET_ForgotPassword = "ForgotPassword";
        /// <summary>
        /// Bare handler names for user details, search and edit, addresses, span margin and
        /// portfolio scripts.
        /// </summary>
        public static String SERVLET_GET_USER_DETAILS = "GetUserDetails";
        public static String SERVLET_USER_SEARCH = "UserSearch";
        public static String SERVLET_ADD_USER = "AddUser";
        public static String SERVLET_EDIT_USER = "EditUser";
        public static String SERVLET_GET_ADDRESS = "GetAddress";
        public static String SERVLET_ADD_ADDRESS = "AddAddress";
        public static String SERVLET_EDIT_ADDRESS = "EditAddress";
        public static String SERVLET_SPANMARGIN = "SpanMargin";
        public static String SERVLET_PORTFOLIO = "Portfolio";
        public static String SERVLET_AddPortfolioScript = "AddPortfolioScript";
        public static String SERVLET_EditPortfolioScript = "EditPortfolioScript";
        public static String SERVLET_DeletePortfolioScript = "DeletePortfolioScript";
        public static String SERVLET_SearchPortfolioScript = "SearchPortfolioScript";

        public static String URL_LIST_EMPLOYEES = "/ListEmployees";
        public static String URL_LIST_EMPLOYEE_USER = "/ListEmployeeUser";
        public static String URL_EDIT_EMPLOYEE_USERS = "/EditEmployeeUsers";

        /// <summary>
        /// IP address paths; like exchange identifiers and formulas, they pair a PreEdit path with
        /// its Edit path.
        /// </summary>
        public static String URL_ADD_I_P_ADDRESS = "/AddIPAddress";
        public static String URL_EDIT_I_P_ADDRESS = "/EditIPAddress";
        public static String URL_PRE_EDIT_I_P_ADDRESS = "/PreEditIPAddress";
        public static String URL_LIST_I_P_ADDRESS = "/ListIPAddress";
        public static String URL_DELETE_I_P_ADDRESS = "/DeleteIPAddress";

        public static String URL_ADD_EXCHANGEIDENTIFIER = "/AddExchangeIdentifier";
        public static String URL_EDIT_EXCHANGEIDENTIFIER = "/EditExchangeIdentifier";
        public static String URL_PRE_EDIT_EXCHANGEIDENTIFIER = "/PreEditExchangeIdentifier";
        public static String URL_LIST_EXCHANGEIDENTIFIER = "/ListExchangeIdentifier";

        public static String URL_LIST_USER_STOCKS = "/ListUserStocks";
        public static String URL_LIST_USER_DEPOSIT_DETAILS = "/ListUserDepositDetails";
        public static String URL_PRE_TRANSFER_USER_DEPOSIT = "/PreTransferUserDeposit";
        public static String URL_TRANSFER_USER_DEPOSIT = "/TransferUserDeposit";
        /// <summary>
        /// Path for fetching user deposits in delta form; it is the only delta path in this class.
        /// </summary>
        public static String URL_DELTA_DOWNLOAD_USER_DEPOSITS = "/DeltaDownloadUserDeposits";

        /// <summary>
        /// The formula field names mix case, such as URL_ADD_Formula beside URL_EDIT_FORMULA, but
        /// every value uses "Formula".
        /// </summary>
        public static String URL_ADD_Formula = "/AddFormula";
        public static String URL_EDIT_FORMULA = "/EditFormula";
        public static String URL_PRE_EDIT_Formula = "/PreEditFormula";
        public static String URL_LIST_Formula = "/ListFormula";
        public static String URL_DELETE_Formula = "/DeleteFormula";
    }
}
