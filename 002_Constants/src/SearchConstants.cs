/*
 * Names the request parameters a search reads, from exchange, segment and symbol filters to user,
 * date-range, script and activity-log time keys. Each value is the literal key expected in a
 * request.
 */
namespace Constants{
    public class SearchConstants {
            /// <summary>
            /// This count is declared const, unlike the static fields below, so its value 23 is
            /// copied into compiled callers and changing it needs those callers rebuilt. It is set
            /// by hand, not counted from the fields here.
            /// </summary>
            public const int NUMBER_OF_SEARCH_PARAMETERS = 23;

        /// <summary>
        /// Values mix lower case with camel and Pascal case, as in "contractId", "startDate" and
        /// "TradeTime". A key must be sent with exactly this casing wherever lookups are
        /// case-sensitive.
        /// </summary>
        public static string PARAMEXCHANGE = "exchange";
        public static string PARAMSEGMENT = "segment";
        public static string PARAMTARGETEXCHANGE = "targetexchange";
        public static string PARAMTARGETSEGMENT = "targetsegment";
        public static string PARAMMARKET = "market";
        public static string PARAMOPTIONTYPE = "optiontype";
        public static string PARAMINSTRUMENTTYPE = "instrumenttype";
        public static string PARAMSYMBOL = "symbol";
        public static string PARAMSERIES = "series";
        public static string PARAMCOMPANYNAME = "companyname";
        public static string PARAMEXPIRYDATE = "expirydate";
        public static string PARAMBUYSELLINDICATOR = "buysellindicator";
        public static string PARAMUSER = "user";
        public static string PARAMTOKEN = "token";
			/// <summary>
			/// PARAMTOKEN, PARAMSECURITYTOKENS and PARAMCONTRACTTOKENS hold three distinct keys. A
			/// value sent under "token" is therefore not read as "securitytokens" or
			/// "contracttokens".
			/// </summary>
			public static string PARAMSECURITYTOKENS = "securitytokens";
			public static string PARAMCONTRACTTOKENS = "contracttokens";
		public static string PARAMCONTRACTID = "contractId";
        public static string PARAMSTRIKEPRICE = "strikeprice";
        public static string PARAMUSERS = "users";
        public static string PARAMACCOUNT = "account";
        public static string PARAMUSERID = "userId";
        public static string PARAMSTARTDATE = "startDate";
        public static string PARAMENDDATE = "endDate";
        /// <summary>
        /// The three script keys share a "BSC" prefix and mixed casing that the other parameter
        /// names here lack, so they must be copied exactly as held.
        /// </summary>
        public static string PARAMSCRIPTCODE = "BSCScripCode";
        public static string PARAMSCRIPTID = "BSCSciptId";
        public static string PARAMSCRIPTNAME = "BSCScriptName";
        public static string PARAMGROUP = "group";
        public static string PARAMAGGREGATE = "aggregate";
        public static string PARAMTRADEUSERID = "tradeuserid";
        public static string PARAMINTRADAY = "intraday";
        public static string PARAMDEPOSITAMOUNT = "depositamount";
        public static string PARAMPROFILENAME = "profile";
        public static string PARAMORDERNUMBER = "ordernumber";
        public static string PARAMTRADETIME = "TradeTime";
        public static string PARAMACTIVITYLOGTIME = "ActivityLogTime";
        public static string PARAMACTIVITYLOGTOTIME = "ActivityLogToTime";
    }
}
