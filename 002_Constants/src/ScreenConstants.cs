/*
 * Collects the values used by the screen-configuration pages: client mode codes, the application
 * path, script folders, request parameter and attribute names for screens, screen fields and user
 * screen fields, servlet paths, and the identifiers of individual screens. Modes are integers
 * while screen identifiers are digit strings, so one cannot stand in for the other without
 * conversion. Every member is a mutable public static that any code may reassign.
 */
namespace Constants{
    public class ScreenConstants{
       /// <summary>
       /// These are three distinct mode codes, 1 to 3. A value outside that range matches none of
       /// these members.
       /// </summary>
       public static int MODE_THICK_CLIENT = 1;
    	public static int MODE_THIN_CLIENT = 2;
    	public static int MODE_MOBILE = 3;

        // Application Context
        public static string WEBAPPPATH = "../ppfp";

        // Physical Folder Paths For Screen Pages / Components
        public static string JSPATH = "/screen/scripts";
        /// <summary>
        /// Holds the same folder text as JSPATH, "/screen/scripts".
        /// </summary>
        public static string CSSPATH = "/screen/scripts";

        // Request Parameters
        public static string PARAMROWCOUNT = "rowcount";

        /// <summary>
        /// The three keys in this group are distinct strings sharing the "screen" stem. Field and
        /// user-field keys below follow the same pattern with their own stems.
        /// </summary>
        public static string PARAMSCREENID = "screenid";
        public static string ATTRIBUTESCREENBEAN = "screenbean";
        public static string ATTRIBUTESCREENS = "screens";

        public static string PARAMSCREENFIELDID = "screenfieldid";
        public static string ATTRIBUTESCREENFIELDBEAN = "screenfieldbean";
        public static string ATTRIBUTESCREENFIELDS = "screenfields";

        public static string PARAMUSERSCREENFIELDID = "userscreenfieldid";
        public static string ATTRIBUTEUSERSCREENFIELDBEAN = "userscreenfieldbean";
        public static string ATTRIBUTEUSERSCREENFIELDS = "userscreenfields";
		
		/// <summary>
		/// Each key appends a stem ("usid", "modeid", "scrid" or "sfid") to "userscreenfield",
		/// giving four distinct parameter names.
		/// </summary>
		public static string PARAMUSERSCREENFIELDUSID = "userscreenfieldusid";
		public static string PARAMUSERSCREENFIELDMODEID = "userscreenfieldmodeid";
		public static string PARAMUSERSCREENFIELDSCRID = "userscreenfieldscrid";
		public static string PARAMUSERSCREENFIELDSFID = "userscreenfieldsfid";

        // URLs For Servlet Requests
        public static string URL_ADD_SCREEN         = "/AddScreen";
        /// <summary>
        /// Paths start with "/" and carry no context. Singular and plural forms, such as
        /// "/EditScreen" and "/EditScreens", are different paths that differ only by the final "s".
        /// </summary>
        public static string URL_ADD_SCREEN_FIELD   = "/AddScreenField";
        public static string URL_ADD_USER_SCREEN_FIELD = "/AddUserScreenField";
        public static string URL_DELETE_SCREEN      = "/DeleteScreen";
        public static string URL_DELETE_SCREEN_FIELD = "/DeleteScreenField";
        public static string URL_DELETE_USER_SCREEN_FIELD = "/DeleteUserScreenField";
        public static string URL_EDIT_SCREEN        = "/EditScreen";
        public static string URL_EDIT_SCREEN_FIELD  = "/EditScreenField";
        public static string URL_EDIT_SCREEN_FIELDS = "/EditScreenFields";
        public static string URL_EDIT_SCREENS       = "/EditScreens";
        public static string URL_EDIT_USER_SCREEN_FIELD = "/EditUserScreenField";
        public static string URL_EDIT_USER_SCREEN_FIELDS = "/EditUserScreenFields";
        public static string URL_LIST_SCREEN        = "/ListScreen";
        public static string URL_LIST_SCREEN_FIELD  = "/ListScreenField";
        public static string URL_LIST_USER_SCREEN_FIELD = "/ListUserScreenField";
        /// <summary>
        /// Each PRE_ value is its action value with "Pre" put after the slash, so
        /// "/EditScreenFields" becomes "/PreEditScreenFields".
        /// </summary>
        public static string URL_PRE_ADD_SCREEN     = "/PreAddScreen";
        public static string URL_PRE_ADD_SCREEN_FIELD = "/PreAddScreenField";
        public static string URL_PRE_ADD_USER_SCREEN_FIELD = "/PreAddUserScreenField";
        public static string URL_PRE_EDIT_SCREEN    = "/PreEditScreen";
        public static string URL_PRE_EDIT_SCREEN_FIELD = "/PreEditScreenField";
        public static string URL_PRE_EDIT_SCREEN_FIELDS = "/PreEditScreenFields";
        public static string URL_PRE_EDIT_SCREENS   = "/PreEditScreens";
        public static string URL_PRE_EDIT_USER_SCREEN_FIELD = "/PreEditUserScreenField";
        public static string URL_PRE_EDIT_USER_SCREEN_FIELDS = "/PreEditUserScreenFields";
        public static string URL_VIEW_SCREEN        = "/ViewScreen";
        public static string URL_VIEW_SCREEN_FIELD  = "/ViewScreenField";
        public static string URL_VIEW_USER_SCREEN_FIELD = "/ViewUserScreenField";

        // Constants
        public static string SCREEN_LIST_TRADES = "5";
        /// <summary>
        /// Screen identifiers are held as text, so they compare as strings: "5" and "05" are not
        /// equal, and in an ordinal sort "155" comes before "5". Every identifier in this group is
        /// a different string.
        /// </summary>
        public static string SCREEN_IPADDRESS = "6";
        public static string SCREEN_LIST_USERMARGINDETAILS = "7";
        public static string SCREEN_LIST_ACTIVITYLOG = "8";
        /// <summary>
        /// Members are not in numeric order of their values: "155" sits between "8" and "11", and
        /// "145" comes before "141". Choosing a new identifier means checking the whole list.
        /// </summary>
        public static string SCREEN_LIST_BhavCopy = "155";
        public static string SCREEN_LIST_ORDER = "11";
        public static string SCREEN_MARKETWATCH = "61";
        public static string SCREEN_LIST_CONTRACTMARGIN = "70";
        public static string SCREEN_LIST_RIGHTLIMITS = "71";
        public static string SCREEN_LIST_USERDEPOSIT = "72";
        public static string SCREEN_LIST_TRADINGRIGHTS = "85";
        public static string SCREEN_LIST_NETPOSITION = "86";
        public static string SCREEN_LIST_AUCTIONS_BSE = "107";
        public static string SCREEN_LIST_AUCTIONS_NORVEVO = "108";
        public static string SCREEN_LIST_USER_ALERT_MESSAGE = "145";
        public static string SCREEN_ARBITRAGE_MARKET_WATCH = "141";
        public static string SCREEN_ORDER_TRADE_SUMMARY = "1004";
        public static string SCREEN_LIST_TOPGAINERS = "87";
        public static string SCREEN_LIST_TOPLOSERS         = "88";
        public static string SCREEN_LIST_MOSTACTIVEBYVALUE = "89";
        public static string SCREEN_LIST_MOSTACTIVEBYVOLUME = "90";
        public static string SCREEN_LIST_MARKETMOVEMENT = "91";
        public static string SCREEN_LIST_INDEXMOVEMENT = "94";
        public static string SCREEN_LIST_FORMULA = "140";
        public static string SCREEN_USER_STOCKS = "12";
        public static string SCREEN_TURNOVER_SUMMARY = "13";
        public static string SCREEN_MARGIN_SUMMARY = "14";
        public static string SCREEN_TURNOVER_DETAILS = "15";
        public static string SCREEN_MARGIN_DETAILS = "16";
        public static string SCREEN_LIMIT_SUMMARY = "17";

        /// <summary>
        /// Kept apart from the list above, yet its value "96" is still distinct from every
        /// identifier listed there.
        /// </summary>
        public static string SCREEN_LIST_USEREXCHANGEIDENTIFIER = "96";
    }
}
