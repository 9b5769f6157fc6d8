/*
 * Handler names for viewing and editing a user's roles, searching users and roles, and saving the
 * users attached to a role.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Handler names for assigning roles to users.
    /// </summary>
    public class UserRoleBean
    {
        public static String SERVLET_VIEW_USERROLES = "ViewUserRoles";
        public static String SERVLET_EDIT_USERROLES = "EditUserRoles";
        public static String SERVLET_GET_SEARCH_USERS = "GetSearchUsers";
        public static String SERVLET_GET_SEARCH_ROLES = "GetSearchRoles";
        public static String SERVLET_SAVE_ROLE_USERS = "SaveRoleUsers";
    }
}
