/*
 * Holds the alert module's keys: its servlet base path, script and stylesheet folders, request
 * parameter names for user alerts and alert messages, attribute keys for their beans and lists,
 * and a servlet path for each operation. Like the other constant classes, every member is a public
 * static field that any code can reassign at run time.
 */
using System;

namespace Constants
{
    public class AlertsConstants
    {
        /// <summary>
        /// Absolute path, unlike AccesscontrolConstants.WEBAPPPATH, which is relative.
        /// </summary>
        public static String WEBAPPPATH = "/alerts/servlet";
        public static String JSPATH = "/alerts/scripts";
        /// <summary>
        /// Same folder text as JSPATH, but kept in a separate field.
        /// </summary>
        public static String CSSPATH = "/alerts/scripts";
        public static String PARAMROWCOUNT = "rowcount";
        public static String PARAMUSERALERTID = "useralertid";
        public static String ATTRIBUTEUSERALERTBEAN = "useralertbean";
        public static String ATTRIBUTEUSERALERTS = "useralerts";
        /// <summary>
        /// Parameter names join the entity name and a column tag. For example, useralert plus usid
        /// gives useralertusid, and useralert plus exid gives useralertexid.
        /// </summary>
        public static String PARAMUSERALERTUSID = "useralertusid";
        public static String PARAMUSERALERTEXID = "useralertexid";
        /// <summary>
        /// An alert can carry a generic token plus separate NORVEVO and BSE tokens, so the same
        /// instrument can be matched on either exchange.
        /// </summary>
        public static String PARAMUSERALERTSEGMENTID = "useralertsegmentid";
        /// <summary>
        /// The generic, NORVEVO and BSE token parameters are three different keys, so one request
        /// can carry all three without one value replacing another.
        /// </summary>
        public static String PARAMUSERALERTTOKEN = "useralerttoken";
        public static String PARAMUSERALERTNSETOKEN = "useralertnsetoken";
        public static String PARAMUSERALERTBSETOKEN = "useralertbsetoken";
        public static String PARAMUSERALERTPRICETYPE = "useralertpricetype";
        public static String PARAMUSERALERTTYPE = "useralerttype";
        public static String PARAMUSERALERTMESSAGEID = "useralertmessageid";
        public static String ATTRIBUTEUSERALERTMESSAGEBEAN = "useralertmessagebean";
        public static String ATTRIBUTEUSERALERTMESSAGES = "useralertmessages";
        public static String PARAMUSERALERTMESSAGEUSID = "useralertmessageusid";
        /// <summary>
        /// The entity name useralertmessage is followed by messageid or message, so the word
        /// appears twice. The doubled word is part of the key and must be sent exactly as written.
        /// </summary>
        public static String PARAMUSERALERTMESSAGEMESSAGEID = "useralertmessagemessageid";
        public static String PARAMUSERALERTMESSAGEMESSAGE = "useralertmessagemessage";

        //Servlet Uri
        public static String URL_ADD_USER_ALERT = "/AddUserAlert";
        public static String URL_ADD_USER_ALERT_MESSAGE = "/AddUserAlertMessage";
        /// <summary>
        /// The path text is plural and mixed case (ListUserLogInMessages) while the field name is
        /// singular. Only the string reaches the server, so it cannot be rebuilt from the field
        /// name.
        /// </summary>
        public static String URL_LIST_USER_LOGIN_MESSAGE = "/ListUserLogInMessages";
        public static String URL_DELETE_USER_ALERT = "/DeleteUserAlert";
        public static String URL_DELETE_USER_ALERT_MESSAGE = "/DeleteUserAlertMessage";
        public static String URL_EDIT_USER_ALERT = "/EditUserAlert";
        public static String URL_EDIT_USER_ALERT_MESSAGE = "/EditUserAlertMessage";
        public static String URL_EDIT_USER_ALERT_MESSAGES = "/EditUserAlertMessages";
        public static String URL_EDIT_USER_ALERTS = "/EditUserAlerts";
        public static String URL_LIST_USER_ALERT = "/ListUserAlert";
        public static String URL_LIST_USER_ALERT_MESSAGE = "/ListUserAlertMessage";
        /// <summary>
        /// Each Add path has a PreAdd path with the same suffix, and each of the four Edit paths,
        /// including the plural ones, has a matching PreEdit path.
        /// </summary>
        public static String URL_PRE_ADD_USER_ALERT = "/PreAddUserAlert";
        public static String URL_PRE_ADD_USER_ALERT_MESSAGE = "/PreAddUserAlertMessage";
        public static String URL_PRE_EDIT_USER_ALERT = "/PreEditUserAlert";
        public static String URL_PRE_EDIT_USER_ALERT_MESSAGE = "/PreEditUserAlertMessage";
        public static String URL_PRE_EDIT_USER_ALERT_MESSAGES = "/PreEditUserAlertMessages";
        public static String URL_PRE_EDIT_USER_ALERTS = "/PreEditUserAlerts";
        public static String URL_VIEW_USER_ALERT = "/ViewUserAlert";
        public static String URL_VIEW_USER_ALERT_MESSAGE = "/ViewUserAlertMessage";
    }
}
