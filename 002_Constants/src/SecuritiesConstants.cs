/*
 * Lower-case request parameter names for security groups: one for the group name, then add and
 * delete pairs for securities, contracts and NCDEX contracts, where each pair is two separate
 * keys.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Request parameter names for security groups.
    /// </summary>
    public class SecuritiesConstants
    {
        public static String PARAMSECURITYGROUPNAME = "securitygroupname";
        public static String PARAMADDSECURITIES = "addsecurities";
        public static String PARAMDELETESECURITIES = "deletesecurities";
        public static String PARAMADDCONTRACTS = "addcontracts";
        public static String PARAMDELETECONTRACTS = "deletecontracts";
        public static String PARAMADDNCDEXCONTRACTS = "addncdexcontracts";
        public static String PARAMDELETENCDEXCONTRACTS = "deletencdexcontracts";
    }
}
