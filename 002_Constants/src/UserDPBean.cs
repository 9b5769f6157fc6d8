using System;

namespace Constants
{
    /// <summary>
    /// Keys and servlet paths for a user's demat (DP) accounts.
    /// </summary>
    public class UserDPBean
    {
        public static String f_DpId = "DPId";
        public static String DPAccountNumber = "DPAccountNumber";
        public static String DPSystem = "DPSystem";

        //Servlet Uri
        public static String URL_LIST_DP = "/ListDP";
        public static String URL_PRE_EDIT_DP = "/PreEditDP";
        public static String URL_EDIT_DP = "/EditDP";
    }
}
