using System;

namespace Constants
{
    /// <summary>
    /// Keys of a security's movement by quarter, each prefixed "SQ".
    /// </summary>
    public class SecurityByQuarterBean
    {
        public static String F_EXID = "SQEXID";
        public static String F_MARKET = "SQMarket";
        public static String F_SEGMENTID = "SQSegmentId";
        public static String F_TOKEN = "SQToken";
        public static String SERVELET_NAME_LIST_SECURITY_BY_QUARTER = "ListSecurityByQuarter";
    }
}
