/*
 * Names the two password-change servlets and the form keys for the old, new and confirmed
 * passwords, plus a user flag.
 */
using System;

namespace Constants
{
    public class ChangePassword
    {
        public static String SERVLET_NAME_PASSWORD = "ChangePassword";
        public static String SERVLET_NAME_TRANS_PASSWORD = "ChangeTransactionPassword";
        public static String OLD_PASSWORD = "OldPassword";
        /// <summary>
        /// The new-password key is PHPassword and cannot be derived from the field name
        /// NEW_PASSWORD. Forms must send exactly this text.
        /// </summary>
        public static String NEW_PASSWORD = "PHPassword";
        public static String CONFIRM_PASSWORD = "ConfirmPassword";
        public static String USERFLAG = "userflag";
    }
}
