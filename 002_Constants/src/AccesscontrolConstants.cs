/*
 * Holds the string keys used by the access-control pages. These are request parameter names (PARAM
 * prefix), keys for a single bean or a list (ATTRIBUTE prefix), script and stylesheet folders, and
 * servlet paths (URL_ prefix). Every member is a public static field, not const or readonly, so
 * any code can reassign one at run time and every later reader sees the new value. A page and a
 * servlet that both read the same field stay in step when its text changes; a hard-coded copy of
 * the text elsewhere would no longer match.
 */
using System;


namespace Constants
{
    public class AccesscontrolConstants
    {
        /// <summary>
        /// Relative path, unlike the absolute AlertsConstants.WEBAPPPATH, so it resolves against
        /// whatever location it is joined to.
        /// </summary>
        public static String WEBAPPPATH = "../ppfp";
        public static String JSPATH = "/accesscontrol/scripts";
        /// <summary>
        /// Same text as JSPATH, so scripts and stylesheets share one folder. The fields are
        /// separate, though, and changing one leaves the other as it is.
        /// </summary>
        public static String CSSPATH = "/accesscontrol/scripts";
        /// <summary>
        /// Same text as AlertsConstants.PARAMROWCOUNT, but in a separate field, so editing one does
        /// not change the other.
        /// </summary>
        public static String PARAMROWCOUNT = "rowcount";
        /// <summary>
        /// Entity keys come in threes: a PARAM name for the id sent with a request, then ATTRIBUTE
        /// names for one bean and for the plural list, as with useractionid, useractionbean and
        /// useractions.
        /// </summary>
        public static String PARAMUSERACTIONID = "useractionid";
        public static String ATTRIBUTEUSERACTIONBEAN = "useractionbean";
        public static String ATTRIBUTEUSERACTIONS = "useractions";
        public static String PARAMUSERACTIONCUSID = "useractioncusid";
        public static String PARAMUSERACTIONCACID = "useractioncacid";
        public static String PARAMROLEID = "roleid";
        public static String ATTRIBUTEROLEBEAN = "rolebean";
        public static String ATTRIBUTEROLES = "roles";
        public static String PARAMROLENAME = "rolename";
        public static String PARAMROLEACTIONID = "roleactionid";
        public static String ATTRIBUTEROLEACTIONBEAN = "roleactionbean";
        public static String ATTRIBUTEROLEACTIONS = "roleactions";
        public static String PARAMRIGHTLIMITLOGID = "rightlimitlogid";
        public static String ATTRIBUTERIGHTLIMITLOGBEAN = "rightlimitlogbean";
        public static String ATTRIBUTERIGHTLIMITLOGS = "rightlimitlogs";
        public static String PARAMRIGHTLIMITID = "rightlimitid";
        public static String ATTRIBUTERIGHTLIMITBEAN = "rightlimitbean";
        public static String ATTRIBUTERIGHTLIMITS = "rightlimits";
        public static String ATTRIBUTEACTIONBEAN = "actionbean";
        public static String ATTRIBUTEACTIONS = "actions";
        public static String PARAMACTIONID = "actionid";
        public static String PARAMACTIONNAME = "actionname";
        public static String PARAMACTIONTYPE = "actiontype";
        public static String PARAMACTIONCREATEDAT = "actioncreatedat";
        public static String PARAMPROFILENAME = "profilename";
        public static String PARAMUSERADDROLES = "useraddroles";
        public static String PARAMUSERDELETEROLES = "userdeleteroles";
        public static String PARAMUSERROLEID = "userroleid";
        public static String ATTRIBUTEUSERROLEBEAN = "userrolebean";
        public static String ATTRIBUTEUSERROLES = "userroles";
        public static String PARAMUSERROLEUSID = "userroleusid";
        public static String PARAMUSERROLEROID = "userroleroid";
        /// <summary>
        /// A second set of user-action parameter names built with the uac tag. They are different
        /// strings from useractioncusid and useractioncacid above, so a form has to send the set
        /// that its receiver reads.
        /// </summary>
        public static String PARAMUSERACTIONUACID = "useractionuacid";
        public static String PARAMUSERACTIONUACUSID = "useractionuacusid";
        public static String PARAMUSERACTIONUACACID = "useractionuacacid";
        public static String PARAMUSERACTIONUACGRANT = "useractionuacgrant";
        public static String PARAMTRADINGRIGHTPERMISSIONS = "tradingrightpermissions";

        //Servlet Uri
        public static String URL_ADD_ACTION = "/AddAction";
        /// <summary>
        /// Servlet paths start with a slash and are grouped by verb (Add, Delete, Edit, List,
        /// PreAdd, PreEdit, View). Within each verb the entity suffixes follow the same
        /// alphabetical order: Action, RightLimit, RightLimitLog, Role, RoleAction, UserAction,
        /// UserRole.
        /// </summary>
        public static String URL_ADD_RIGHT_LIMIT = "/AddRightLimit";
        public static String URL_ADD_RIGHT_LIMIT_LOG = "/AddRightLimitLog";
        public static String URL_ADD_ROLE = "/AddRole";
        public static String URL_ADD_ROLE_ACTION = "/AddRoleAction";
        public static String URL_ADD_USER_ACTION = "/AddUserAction";
        public static String URL_ADD_USER_ROLE = "/AddUserRole";
        public static String URL_DELETE_ACTION = "/DeleteAction";
        public static String URL_DELETE_RIGHT_LIMIT = "/DeleteRightLimit";
        public static String URL_DELETE_RIGHT_LIMIT_LOG = "/DeleteRightLimitLog";
        public static String URL_DELETE_ROLE = "/DeleteRole";
        public static String URL_DELETE_ROLE_ACTION = "/DeleteRoleAction";
        public static String URL_DELETE_USER_ACTION = "/DeleteUserAction";
        public static String URL_DELETE_USER_ROLE = "/DeleteUserRole";
        public static String URL_EDIT_ACTION = "/EditAction";
        /// <summary>
        /// Plural paths such as EditActions beside EditAction appear only under Edit and PreEdit.
        /// Add, Delete, List and View have singular forms only.
        /// </summary>
        public static String URL_EDIT_ACTIONS = "/EditActions";
        public static String URL_EDIT_RIGHT_LIMIT = "/EditRightLimit";
        public static String URL_EDIT_RIGHT_LIMIT_LOG = "/EditRightLimitLog";
        public static String URL_EDIT_RIGHT_LIMIT_LOGS = "/EditRightLimitLogs";
        public static String URL_EDIT_RIGHT_LIMITS = "/EditRightLimits";
        public static String URL_EDIT_ROLE = "/EditRole";
        public static String URL_EDIT_ROLE_ACTION = "/EditRoleAction";
        public static String URL_EDIT_ROLE_ACTIONS = "/EditRoleActions";
        public static String URL_EDIT_ROLES = "/EditRoles";
        public static String URL_EDIT_USER_ACTION = "/EditUserAction";
        public static String URL_EDIT_USER_ACTIONS = "/EditUserActions";
        public static String URL_EDIT_USER_ROLE = "/EditUserRole";
        public static String URL_EDIT_USER_ROLES = "/EditUserRoles";
        public static String URL_LIST_ACTION = "/ListAction";
        public static String URL_LIST_RIGHT_LIMIT = "/ListRightLimit";
        public static String URL_LIST_RIGHT_LIMIT_LOG = "/ListRightLimitLog";
        public static String URL_LIST_ROLE = "/ListRole";
        public static String URL_LIST_ROLE_ACTION = "/ListRoleAction";
        public static String URL_LIST_USER_ACTION = "/ListUserAction";
        public static String URL_LIST_USER_ROLE = "/ListUserRole";
        /// <summary>
        /// Each of the seven Add paths has a PreAdd path with the same suffix, and each of the
        /// fourteen Edit paths has a matching PreEdit path. Keeping that pairing means a new entity
        /// is added to both lists.
        /// </summary>
        public static String URL_PRE_ADD_ACTION = "/PreAddAction";
        public static String URL_PRE_ADD_RIGHT_LIMIT = "/PreAddRightLimit";
        public static String URL_PRE_ADD_RIGHT_LIMIT_LOG = "/PreAddRightLimitLog";
        public static String URL_PRE_ADD_ROLE = "/PreAddRole";
        public static String URL_PRE_ADD_ROLE_ACTION = "/PreAddRoleAction";
        public static String URL_PRE_ADD_USER_ACTION = "/PreAddUserAction";
        public static String URL_PRE_ADD_USER_ROLE = "/PreAddUserRole";
        public static String URL_PRE_EDIT_ACTION = "/PreEditAction";
        public static String URL_PRE_EDIT_ACTIONS = "/PreEditActions";
        public static String URL_PRE_EDIT_RIGHT_LIMIT = "/PreEditRightLimit";
        public static String URL_PRE_EDIT_RIGHT_LIMIT_LOG = "/PreEditRightLimitLog";
        public static String URL_PRE_EDIT_RIGHT_LIMIT_LOGS = "/PreEditRightLimitLogs";
        public static String URL_PRE_EDIT_RIGHT_LIMITS = "/PreEditRightLimits";
        public static String URL_PRE_EDIT_ROLE = "/PreEditRole";
        public static String URL_PRE_EDIT_ROLE_ACTION = "/PreEditRoleAction";
        public static String URL_PRE_EDIT_ROLE_ACTIONS = "/PreEditRoleActions";
        public static String URL_PRE_EDIT_ROLES = "/PreEditRoles";
        public static String URL_PRE_EDIT_USER_ACTION = "/PreEditUserAction";
        public static String URL_PRE_EDIT_USER_ACTIONS = "/PreEditUserActions";
        public static String URL_PRE_EDIT_USER_ROLE = "/PreEditUserRole";
        public static String URL_PRE_EDIT_USER_ROLES = "/PreEditUserRoles";
        public static String URL_VIEW_ACTION = "/ViewAction";
        public static String URL_VIEW_RIGHT_LIMIT = "/ViewRightLimit";
        public static String URL_VIEW_RIGHT_LIMIT_LOG = "/ViewRightLimitLog";
        public static String URL_VIEW_ROLE = "/ViewRole";
        public static String URL_VIEW_ROLE_ACTION = "/ViewRoleAction";
        public static String URL_VIEW_USER_ACTION = "/ViewUserAction";
        public static String URL_VIEW_USER_ROLE = "/ViewUserRole";
    }
}
