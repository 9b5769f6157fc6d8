/*
 * Gathers the strings used by the risk-management pages: the application path, script folders,
 * request parameter and attribute names for margin and start-of-day positions, turnover and margin
 * summary keys, and servlet paths. Pages and servlets that read the same member agree on a name
 * without repeating the literal. Each member is a mutable public static string, so a reassignment
 * reaches every reader in the process.
 */
namespace Constants{
    public class RmsConstants {

        // Application Context
        public static string WEBAPPPATH                             = "../ppfp";

        // Physical Folder Paths For RMS Pages / Components
        public static string JSPATH = "/rms/scripts";
        /// <summary>
        /// Holds the same folder text as JSPATH, "/rms/scripts".
        /// </summary>
        public static string CSSPATH = "/rms/scripts";

        // Request Parameters
        public static string PARAMROWCOUNT = "rowcount";

        /// <summary>
        /// The three keys in this group are distinct strings sharing the "marginposition" stem. A
        /// value is found only when the writer and the reader use the same member.
        /// </summary>
        public static string PARAMMARGINPOSITIONID = "marginpositionid";
        public static string ATTRIBUTEMARGINPOSITIONBEAN = "marginpositionbean";
        public static string ATTRIBUTEMARGINPOSITIONS = "marginpositions";

        public static string PARAMMARGINPOSITIONUSID = "marginpositionusid";
        /// <summary>
        /// Unlike its neighbours, this value has an upper-case "I" in "exchangeId". A key typed all
        /// in lower case would not match it wherever keys are compared case-sensitively.
        /// </summary>
        public static string PARAMMARGINPOSITIONEXCHANGEID = "marginpositionexchangeId";
        public static string PARAMMARGINPOSITIONSCID = "marginpositionscid";
        public static string PARAMMARGINPOSITIONCNID = "marginpositioncnid";
        public static string PARAMMARGINPOSITIONINSTRUMENTTYPE = "marginpositioninstrumenttype";
        public static string PARAMMARGINPOSITIONSYMBOL = "marginpositionsymbol";
        public static string PARAMMARGINPOSITIONSERIES = "marginpositionseries";
        public static string PARAMMARGINPOSITIONEXPIRYDATE = "marginpositionexpirydate";
        public static string PARAMMARGINPOSITIONSTRIKEPRICE = "marginpositionstrikeprice";
        public static string PARAMMARGINPOSITIONMARKETID = "marginpositionmarketid";

        public static string PARAMSTARTOFDAYPOSITIONID = "startofdaypositionid";
        public static string ATTRIBUTESTARTOFDAYPOSITIONBEAN = "startofdaypositionbean";
        public static string ATTRIBUTESTARTOFDAYPOSITIONS = "startofdaypositions";

        public static string PARAMSTARTOFDAYPOSITIONUSID = "startofdaypositionusid";
        public static string PARAMSTARTOFDAYPOSITIONCNID = "startofdaypositioncnid";
        public static string PARAMSTARTOFDAYPOSITIONNETAMOUNT = "startofdaypositionnetamount";
        public static string PARAMSTARTOFDAYPOSITIONNETPOSITION = "startofdaypositionnetposition";

        public static string PARAMTURNOVERSUMMARYKEY = "turnoversummarykey";
        public static string PARAMTURNOVERDETAILKEY = "turnoverdetailkey";

        public static string PARAMMARGINSUMMARYKEY = "marginsummarykey";
        public static string PARAMMARGINDETAILKEY = "margindetailkey";
        // URLs For Servlet Requests
        public static string URL_ADD_MARGIN_POSITION                = "/AddMarginPosition";
        /// <summary>
        /// Each path starts with "/" and carries no context. WEBAPPPATH has no trailing slash, so
        /// plain concatenation gives one separator: "../ppfp" + "/AddStartOfDayPosition" =
        /// "../ppfp/AddStartOfDayPosition". Singular and plural forms, such as
        /// "/EditMarginPosition" and "/EditMarginPositions", are different paths that differ only
        /// by the final "s".
        /// </summary>
        public static string URL_ADD_START_OF_DAY_POSITION          = "/AddStartOfDayPosition";
        public static string URL_DELETE_MARGIN_POSITION             = "/DeleteMarginPosition";
        public static string URL_DELETE_START_OF_DAY_POSITION       = "/DeleteStartOfDayPosition";
        public static string URL_EDIT_MARGIN_POSITION               = "/EditMarginPosition";
        public static string URL_EDIT_MARGIN_POSITIONS              = "/EditMarginPositions";
        public static string URL_EDIT_START_OF_DAY_POSITION         = "/EditStartOfDayPosition";
        public static string URL_EDIT_START_OF_DAY_POSITIONS        = "/EditStartOfDayPositions";
        public static string URL_LIST_MARGIN_POSITION               = "/ListMarginPosition";
        public static string URL_LIST_START_OF_DAY_POSITION         = "/ListStartOfDayPosition";
        /// <summary>
        /// Each PRE_ value is its action value with "Pre" inserted after the slash, so
        /// "/AddMarginPosition" becomes "/PreAddMarginPosition".
        /// </summary>
        public static string URL_PRE_ADD_MARGIN_POSITION            = "/PreAddMarginPosition";
        public static string URL_PRE_ADD_START_OF_DAY_POSITION      = "/PreAddStartOfDayPosition";
        public static string URL_PRE_EDIT_MARGIN_POSITION           = "/PreEditMarginPosition";
        public static string URL_PRE_EDIT_MARGIN_POSITIONS          = "/PreEditMarginPositions";
        public static string URL_PRE_EDIT_START_OF_DAY_POSITION     = "/PreEditStartOfDayPosition";
        public static string URL_PRE_EDIT_START_OF_DAY_POSITIONS    = "/PreEditStartOfDayPositions";
        public static string URL_VIEW_MARGIN_POSITION               = "/ViewMarginPosition";
        public static string URL_VIEW_START_OF_DAY_POSITION         = "/ViewStartOfDayPosition";
        public static string URL_TURNOVER_SUMMARY = "/TurnoverSummary";
        public static string URL_MARGIN_SUMMARY = "/MarginSummary";
        public static string URL_TURNOVER_DETAILS = "/TurnoverDetails";
        public static string URL_MARGIN_DETAILS = "/MarginDetails";

        /// <summary>
        /// Unlike the other paths, this value does not repeat its member name, so it has to be
        /// looked up here rather than inferred from the member.
        /// </summary>
        public static string URL_VIEW_LIMITSSUMMARY = "/DRARINEXLimitsSummary";

        public static string URL_DELTA_DOWNLOAD_MARGIN_POSITIONS = "/DeltaDownloadMarginPositions";
        public static string URL_DOWNLOAD_START_OF_DAY_POSITIONS = "/DownloadStartOfDayPositions";
    }
}
