using System;

namespace Constants
{
    /// <summary>
    /// Handler names for searching and maintaining securities.
    /// </summary>
    public class SecurityConstants
    {
        public static String SERVLET_NAME_SEARCH_SECURITY = "SearchSecurity";
        public static String SERVLET_NAME_GET_SECURITY_DETAIL = "GetSecurityDetail";
        public static String SERVLET_NAME_ADD_SECURITY = "AddSecurity";
        public static String SERVLET_NAME_EDIT_SECURITY = "EditSecurity";
    }
}
