/*
 * Holds the fixed texts and numbers the client shares between its parts, mostly in pairs: a
 * display name such as "Buy" and, under the same name plus _VALUE, the code text such as "1".
 * Codes are strings, so they are compared as text with the fields of a servlet reply. The market
 * status values are ints, unlike the other _VALUE codes. The same text recurs under different
 * names, and the same code means different things in different groups, so a value must be read
 * together with the group it came from.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Values shared by every part: reply status, exchange, market and segment ids and names,
    /// local database and table names, order and control type names.
    /// </summary>
    public class General
    {
        // Reply status: field 0 of record 0 of every servlet reply
        public const string SUCCESS_FLAG = "0";
        /// <summary>
        /// Flags are the one-letter texts "Y" and "N" and are compared as strings, not as bool or
        /// char.
        /// </summary>
        public const string YESNO_Y = "Y";
        public const string YESNO_N = "N";

        // Login
        public const string VERSION = "Version";
        /// <summary>
        /// Holds the same number as RECONNECT_DISABLE_TIME but is a separate constant, so changing
        /// one leaves the other as it is.
        /// </summary>
        public const int HTTP_TIMEOUT_MIN = 30000;
        /// <summary>
        /// Milliseconds for which reconnecting stays disabled after a reconnect.
        /// </summary>
        public const int RECONNECT_DISABLE_TIME = 30000;
        /// <summary>
        /// Codes in field 0 of the optional password record of the login reply.
        /// </summary>
        public const string PasswordExpiryIntimation = "1";
        /// <summary>
        /// These codes are strings. A password record whose field 0 is "2" matches PasswordExpired,
        /// and a code that matches none of the three leaves all three checks false.
        /// </summary>
        public const string PasswordExpired = "2";
        public const string FirstTimeLogIn = "3";

        // Reply layout of view and pre-edit servlets: record 1 names the columns, data from record 2
        public const int ROW_COLUMN_NAME = 2;
        /// <summary>
        /// Data starts on the row right after the column-name row: ROW_DATA_START is
        /// ROW_COLUMN_NAME + 1, so moving one means moving the other.
        /// </summary>
        public const int ROW_DATA_START = 3;
        /// <summary>
        /// Typed long, unlike the other numbers here, so it compares directly with long record ids
        /// without a cast.
        /// </summary>
        public const long ADD_MODE = -1;

        // Exchanges: the id is the position of the name in the EMS list of the login reply
        public const string EX_BSE = "BSE";
        /// <summary>
        /// The ids count from 1: BSE, first in the list, has id "1", and NCDEX, third, has "3". If
        /// a login reply listed the names in another order, the position it gives a name would
        /// differ from the constant here.
        /// </summary>
        public const string EX_NORVEVO = "NORVEVO";
        public const string EX_NCDEX = "NCDEX";
        public const string EX_NMCE = "NMCE";
        public const string EX_MCX = "MCX";
        public const string EX_GBOT = "GBOT";
        public const string EX_USE = "USE";
        public const string EX_BSE_VALUE = "1";
        public const string EX_NORVEVO_VALUE = "2";
        public const string EX_NCDEX_VALUE = "3";
        public const string EX_NMCE_VALUE = "4";
        public const string EX_MCX_VALUE = "5";
        public const string EX_GBOT_VALUE = "6";
        public const string EX_USE_VALUE = "7";

        // Markets
        public const string MKT_EQUITY = "Equity";
        public const string MKT_DERIVATIVE = "Derivative";
        /// <summary>
        /// MKT_COMMODITIES is the same text "Commodities" as CTGRY_COMMODITIES, yet its code is "3"
        /// where the category's is "2", so the text alone doesn't say which code applies.
        /// </summary>
        public const string MKT_COMMODITIES = "Commodities";
        public const string MKT_CURRENCY = "Currency";
        public const string MKT_EQUITY_VALUE = "1";
        public const string MKT_DERIVATIVE_VALUE = "2";
        public const string MKT_COMMODITIES_VALUE = "3";
        public const string MKT_CURRENCY_VALUE = "4";
        /// <summary>
        /// Code "5" has no display-name constant in this group, unlike "1" to "4".
        /// </summary>
        public const string MKT_SPECIAL_VALUE = "5";

        // Segments
        public const string SGT_EQUITY = "EQUITY";
        /// <summary>
        /// Segment names are upper case while market names are not, so "EQUITY" and MKT_EQUITY
        /// "Equity" differ under an ordinal comparison.
        /// </summary>
        public const string SGT_FUTURES = "FUTURES";
        public const string SGT_OPTIONS = "OPTIONS";
        public const string SGT_COMM_CASH = "COMMCASH";
        public const string SGT_COMM_FUTURES = "COMMFUTURES";
        public const string SGT_COMM_OPTIONS = "COMMOPTIONS";
        /// <summary>
        /// Segment codes "1" to "4" are the same texts as market codes "1" to "4", so a code must
        /// be read with the field it came from.
        /// </summary>
        public const string SGT_EQUITY_VALUE = "1";
        public const string SGT_FUTURES_VALUE = "2";
        public const string SGT_OPTIONS_VALUE = "3";
        public const string SGT_COMM_CASH_VALUE = "4";
        public const string SGT_COMM_FUTURES_VALUE = "5";
        public const string SGT_COMM_OPTIONS_VALUE = "6";

        // Deposit categories
        public const string CTGRY_SECURITIES = "Securities";
        public const string CTGRY_COMMODITIES = "Commodities";
        /// <summary>
        /// CTGRY_SECURITIES is the same text as TABLE_SECURITIES, the local table name; only the
        /// constant used tells the two apart.
        /// </summary>
        public const string CTGRY_SECURITIES_VALUE = "1";
        public const string CTGRY_COMMODITIES_VALUE = "2";

        // Instrument types and option types
        public const string INSTRUMENT_TYPE_FUTURE_INDEX = "FUTIDX";
        public const string INSTRUMENT_TYPE_FUTURE_STOCK = "FUTSTK";
        public const string INSTRUMENT_TYPE_FUTURE_INT = "FUTIRD";
        public const string INSTRUMENT_TYPE_FUTURE_CURRENCY = "FUTCUR";
        public const string INSTRUMENT_TYPE_OPTION_INDEX = "OPTIDX";
        public const string INSTRUMENT_TYPE_OPTION_STOCK = "OPTSTK";
        public const string INSTRUMENT_TYPE_COMMODITY_CASH = "COMDTY";
        public const string INSTRUMENT_TYPE_COMMODITY_FUTURE = "FUTCOM";
        public const string INSTRUMENT_TYPE_COMMODITY_OPTION = "OPTCOM";
        /// <summary>
        /// Six codes in this order: FUTIDX, FUTSTK, OPTIDX, OPTSTK, FUTCUR, FUTIRD. The list is
        /// built from the constants above, so changing a code above changes the list. Both arrays
        /// are filled once, when the class is first used.
        /// </summary>
        public static readonly string[] NORVEVO_INSTRUMENT_TYPES = { INSTRUMENT_TYPE_FUTURE_INDEX, INSTRUMENT_TYPE_FUTURE_STOCK, INSTRUMENT_TYPE_OPTION_INDEX, INSTRUMENT_TYPE_OPTION_STOCK, INSTRUMENT_TYPE_FUTURE_CURRENCY, INSTRUMENT_TYPE_FUTURE_INT };
        /// <summary>
        /// Three codes, with COMDTY placed after the commodity future and option codes.
        /// </summary>
        public static readonly string[] NCDEX_INSTRUMENT_TYPES = { INSTRUMENT_TYPE_COMMODITY_FUTURE, INSTRUMENT_TYPE_COMMODITY_OPTION, INSTRUMENT_TYPE_COMMODITY_CASH };
        public const string OPTION_SERIES_FUT = "FUT";
        /// <summary>
        /// OPTSTK and OPTIDX here are the same texts as INSTRUMENT_TYPE_OPTION_STOCK and
        /// INSTRUMENT_TYPE_OPTION_INDEX, so either constant matches the same field value.
        /// </summary>
        public const string OPTION_SERIES_OPTSTK = "OPTSTK";
        public const string OPTION_SERIES_OPTIDX = "OPTIDX";
        public const string OPTION_SERIES_OPTCUR = "OPTCUR";
        public const string OPTION_TYPE_FUT = "XX";
        public const string OPTION_TYPE_CA = "CA";
        public const string OPTION_TYPE_CE = "CE";
        public const string OPTION_TYPE_PA = "PA";
        public const string OPTION_TYPE_PE = "PE";

        // Buy and sell
        public const string BUY = "Buy";
        public const string SELL = "Sell";
        public const string BUY_VALUE = "1";
        public const string SELL_VALUE = "2";

        // Book types of the cash order screen
        public const string ORDER_TYPE_RL = "RL";
        public const string ORDER_TYPE_SL = "SL";
        /// <summary>
        /// The cash book codes skip "2": RL is "1" and SL is "3", so a code "2" matches neither
        /// constant.
        /// </summary>
        public const string ORDER_TYPE_RL_VALUE = "1";
        public const string ORDER_TYPE_SL_VALUE = "3";
        // Book types of the derivatives order screen
        public const string ORDER_TYPE_LIMIT = "Limit";
        public const string ORDER_TYPE_STOPLOSS_CONV = "SL Conv";
        public const string ORDER_TYPE_STOPLOSS_NONCONV = "SL NonConv";
        public const string ORDER_TYPE_PF_CONV = "PF Conv";
        public const string ORDER_TYPE_PF_KILL = "PF Kill";
        /// <summary>
        /// These codes overlap the cash ones. "1" is both ORDER_TYPE_LIMIT_VALUE and
        /// ORDER_TYPE_RL_VALUE, and "3" is both SL NonConv and SL, so the screen decides which name
        /// a code gets.
        /// </summary>
        public const string ORDER_TYPE_LIMIT_VALUE = "1";
        public const string ORDER_TYPE_STOPLOSS_CON_VALUE = "2";
        public const string ORDER_TYPE_STOPLOSS_NONCONV_VALUE = "3";
        public const string ORDER_TYPE_PF_CONV_VALUE = "4";
        public const string ORDER_TYPE_PF_KILL_VALUE = "5";
        // Product types
        public const string ORDER_TYPE_INTRADAY = "Intraday";
        public const string ORDER_TYPE_DELIVERY = "Delivery";
        /// <summary>
        /// Exercise has no _VALUE code; only Intraday "1" and Delivery "2" do.
        /// </summary>
        public const string ORDER_TYPE_EXERCISE = "Exercise";
        public const string ORDER_TYPE_INTRADAY_VALUE = "1";
        public const string ORDER_TYPE_DELIVERY_VALUE = "2";

        // Order retention
        public const string EOSESS = "EOSESS";
        public const string EOSTLM = "EOSTLM";
        public const string EOTODY = "EOTODY";
        /// <summary>
        /// Retention codes run "1" to "3" in the order EOSESS, EOSTLM, EOTODY.
        /// </summary>
        public const string EOSESS_VALUE = "1";
        public const string EOSTLM_VALUE = "2";
        public const string EOTODY_VALUE = "3";

        // Order validity (GOOD_FOR_A_DAY is compared with upper-cased text)
        public const string GOOD_FOR_A_DAY = "DAY";
        /// <summary>
        /// Holds the same "DAY" text as GOOD_FOR_A_DAY, so the two constants match the same values.
        /// </summary>
        public const string GOOD_FOR_DAY = "DAY";
        public const string GOOD_TILL_CANCEL = "GTC";
        public const string GOOD_TILL_DATE = "GTD";
        /// <summary>
        /// Mixed case, unlike the other validity codes, so an upper-cased "GTDAYS" does not equal
        /// it.
        /// </summary>
        public const string GOOD_TILL_DAYS = "GTDays";

        // Client and participant types
        public const string CLIENT = "Client";
        public const string OWN = "Own";
        public const string INSTITUTION = "Institution";
        public const string OTHERS = "Others";
        public const string BANK = "Bank";
        public const string DFI = "DFI";
        public const string FII = "FII";
        public const string MF = "MF";
        public const string NRI = "NRI";

        // Exercise
        public const string EXERCISE_TYPE_DO = "Do Exercise";
        public const string EXERCISE_TYPE_DONT = "Do Not Exercise";
        public const string EXERCISE_TYPE_DO_VALUE = "1";
        public const string EXERCISE_TYPE_DONT_VALUE = "2";

        // Margin types, upper case: the margin type screens upper-case the combo text before comparing.
        public const string MARGIN_TYPE_BOARDLOTAMT = "BOARD LOT AMOUNT";
        /// <summary>
        /// A combo showing "Single Security" is upper-cased to "SINGLE SECURITY" and matches; text
        /// with extra or missing spaces would not.
        /// </summary>
        public const string MARGIN_TYPE_SINGLESECURITY = "SINGLE SECURITY";
        public const string MARGIN_TYPE_PERCENTAGE = "PERCENTAGE";
        /// <summary>
        /// The codes "1" to "3" follow the order of the names above.
        /// </summary>
        public const string MARGIN_TYPE_BOARDLOTAMT_VALUE = "1";
        public const string MARGIN_TYPE_SINGLESECURITY_VALUE = "2";
        public const string MARGIN_TYPE_PERCENTAGE_VALUE = "3";

        // Market status
        public const string STATUS_PREOPEN = "Pre Open";
        public const string STATUS_OPEN = "Open";
        public const string STATUS_OPENING = "Opening";
        public const string STATUS_POSTCLOSE = "Post Close";
        public const string STATUS_DAYEND = "Day End";
        public const string STATUS_CLOSE = "Close";
        /// <summary>
        /// Status values are ints, not strings like the other codes, and they don't follow the
        /// order of the names: Close is 2 and Opening is 3, so a status of 3 reads as Opening.
        /// </summary>
        public const int STATUS_PREOPEN_VALUE = 0;
        public const int STATUS_OPEN_VALUE = 1;
        public const int STATUS_CLOSE_VALUE = 2;
        public const int STATUS_OPENING_VALUE = 3;
        public const int STATUS_POSTCLOSE_VALUE = 4;
        public const int STATUS_DAYEND_VALUE = 5;

        // Rights levels and bank account status (the status is compared with upper-cased text)
        public const string LEVEL_USER = "User";
        public const string LEVEL_PROFILE = "Profile";
        /// <summary>
        /// "INACTIVE" ends with "ACTIVE", so these texts need an equality test, not a substring
        /// test.
        /// </summary>
        public const string USER_BANKDETAILS_STATUS_Active = "ACTIVE";
        public const string USER_BANKDETAILS_STATUS_InActive = "INACTIVE";
        public const string USER_BANKDETAILS_STATUS_Suspended = "SUSPENDED";

        // Arbitrage order settings
        public const string ARBITRAGE_ORDERPRICE_TYPE_LTP = "LTP";
        /// <summary>
        /// These are display texts with spaces and "/", matched as whole strings.
        /// </summary>
        public const string ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL = "Best Buy/Best Sell";
        public const string ARBITRAGE_ORDERVOLUME_TYPE_FIXED = "Fixed";
        public const string ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL = "Min Of Buy/Sell";

        // Default message colours (Color.ToArgb as text) and font (family,size,style)
        public const string BUYConfirmMsgColor = "-16776961";
        /// <summary>
        /// Each colour is a Color.ToArgb value: -16776961 is 0xFF0000FF, opaque blue, and -65536 is
        /// 0xFFFF0000, opaque red. So buy confirmations default to blue and sell confirmations to
        /// red.
        /// </summary>
        public const string SELLConfirmMsgColor = "-65536";
        /// <summary>
        /// -16744448 is 0xFF008000, opaque green, and -8388608 is 0xFF800000, opaque maroon, giving
        /// trade messages colours apart from the confirmation ones.
        /// </summary>
        public const string BUYTradeMsgColor = "-16744448";
        public const string SELLTradeMsgColor = "-8388608";
        public const string MBPBUYColor = "-16776961";
        public const string MBPSELLColor = "-65536";
        /// <summary>
        /// -1 is 0xFFFFFFFF, opaque white, used for both market-by-price backgrounds.
        /// </summary>
        public const string MBPBUYBackGroundColor = "-1";
        public const string MBPSELLBackGroundColor = "-1";
        /// <summary>
        /// The style part is a FontStyle number, and 0 is FontStyle.Regular, so the default is
        /// plain 8.25 point Microsoft Sans Serif.
        /// </summary>
        public const string INTERACTIVE_FONT = "Microsoft Sans Serif,8.25,0";

        // Formats
        public const string CUSTOM_DATE_FORMAT = "dd-MMM-yyyy";

        // Amounts travel in paise, percentages in hundredths
        public const int AMOUNT_FACTOR = 100;
        /// <summary>
        /// For example, an amount of 12.50 goes out as 1250 and 1250 received shows as 12.50; a
        /// percentage of 7.5 likewise becomes 750.
        /// </summary>
        public const int PERCENTAGE_FACTOR = 100;

        // Control tags
        public const string AMOUNT_TAG = "AMOUNT";
        /// <summary>
        /// "AMOUNTOPTIONAL" begins with "AMOUNT", so tag checks must compare whole texts, not
        /// prefixes.
        /// </summary>
        public const string AMOUNT_OPTIONAL_TAG = "AMOUNTOPTIONAL";
        public const string PERCENTAGE_TAG = "PERCENTAGE";
        public const string NUMERIC_TAG = "NUMERIC";
        public const int LENGTH_TEXTFIELD30 = 30;
        public const int LENGTH_TEXTFIELD254 = 254;
        public const int DISPLAY_PANEL_FIND = 3;

        // Control type names as returned by GetType.ToString; the screens that compare them hold
        // 016 GUI's cmp controls.
        public const string TYPE_TEXT_BOX = "GUI.cmpTextbox";
        /// <summary>
        /// GetType().ToString() returns the full name of the runtime type, so a control of a class
        /// derived from cmpCombobox reports its own name and does not match these texts.
        /// </summary>
        public const string TYPE_COMBO_BOX = "GUI.cmpCombobox";
        public const string TYPE_CHECK_BOX = "GUI.cmpCheckbox";
        public const string TYPE_RADIO_BUTTON = "GUI.cmpRadioButton";
        public const string TYPE_LIST_BOX = "System.Windows.Forms.ListBox";
        public const string TYPE_DATE_TIME_PICKER = "System.Windows.Forms.DateTimePicker";
        public const string TYPE_GROUP_BOX = "GUI.cmpGroupBox";
        public const string TYPE_PANEL = "GUI.cmpPanel";
        /// <summary>
        /// Likewise, a form of a derived class reports its own type name, so only a plain Form
        /// instance equals TYPE_FORM.
        /// </summary>
        public const string TYPE_FORM = "System.Windows.Forms.Form";
        public const string TYPE_AUTOCOMPLETE_TEXT_BOX = "GUI.AutoCompleteTextBox";

        // Local databases (file name without ".db")
        public const string DATABASE_MASTERS = "Masters";
        /// <summary>
        /// DATABASE_SCREENS and DATABASE_USER_SCREEN_FIELDS are the same texts as TABLE_SCREENS and
        /// TABLE_USER_SCREEN_FIELDS. As a database name "Screens" stands for the file Screens.db;
        /// as a table name it names a table.
        /// </summary>
        public const string DATABASE_SCREENS = "Screens";
        public const string DATABASE_USER_SCREEN_FIELDS = "UserScreenFields";
        public const string DATABASE_KEYMAP = "KeyMap";
        public const string DATABASE_TRANSACTION = "Transaction";

        // Local tables and views
        public const string TABLE_SECURITIES = "Securities";
        public const string TABLE_CONTRACTS = "Contracts";
        public const string TABLE_NCDEXCONTRACTS = "NCDEXContracts";
        public const string TABLE_NMCECONTRACTS = "NMCEContracts";
        public const string TABLE_MCXCONTRACTS = "MCXContracts";
        public const string TABLE_GBOTCONTRACTS = "GBOTContracts";
        public const string TABLE_BSECONTRACTS = "BSEContracts";
        public const string TABLE_BSECURRENCY_CONTRACTS = "BSECurrencyContracts";
        public const string TABLE_NSECURRENCY_CONTRACTS = "NORVEVOCurrencyContracts";
        public const string TABLE_MCXCURRENCY_CONTRACTS = "MCXCurrencyContracts";
        public const string TABLE_SCREENS = "Screens";
        public const string TABLE_SCREEN_FIELDS = "ScreenFields";
        public const string TABLE_USER_SCREEN_FIELDS = "UserScreenFields";
        public const string TABLE_USERS = "Users";
        public const string TABLE_ORDERS = "Orders";
        public const string TABLE_TRADES = "TRADES";
        public const string TABLE_MyAvgTrades = "MyAvgTrades";
        public const string TABLE_ORDER_TRADE_MESSAGES = "OrderTradeMessages";
        public const string TABLE_BROADCAST_MESSAGES = "BroadcastMessages";
        public const string TABLE_MARGIN_POSITIONS = "MarginPositions";
        public const string TABLE_USER_DEPOSITS = "UserDeposits";
        public const string TABLE_SECURITY_BY_MINUTE = "SecurityByMinute";
        public const string PROCEDURE_CREATE_TRADE_FILE_PRO = "CreateTradeFilePro";
        public const string PROCEDURE_CREATE_TRADE_FILE_ALL = "CreateTradeFileAll";
        /// <summary>
        /// Net position views; each _ID is the screen id the view is listed under.
        /// </summary>
        public const string VIEW_VVNETPOSITON = "VVNetPosition";
        public const string VIEW_VVSCRIPTWISENETPOSITION = "VVScriptWiseNetPosition";
        public const string VIEW_VVCLIENTWISENETPOSITION = "VVClientWiseNetPosition";
        /// <summary>
        /// The screen ids are text, like the other codes here, and are compared as strings.
        /// </summary>
        public const string VIEW_VVNETPOSITON_ID = "86";
        public const string VIEW_VVSCRIPTWISENETPOSITION_ID = "97";
        public const string VIEW_VVCLIENTWISENETPOSITION_ID = "98";
        /// <summary>
        /// Compare conditions of a colour rule (019 ColorSettingInfo); 021 InheritedList.CompareValues
        /// matches these texts.
        /// </summary>
        public const string Equal = "=";
        /// <summary>
        /// Match the whole condition text: "&gt;=" starts with "&gt;" and "&lt;=" with "&lt;", so a
        /// test on the first character alone would read "&gt;=" as "&gt;".
        /// </summary>
        public const string GreatorThen = ">";
        public const string GreatorThenEqualTo = ">=";
        public const string SmallerThen = "<";
        public const string SmallerThenEqualTo = "<=";
    }
}
