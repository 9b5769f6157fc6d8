using System;

namespace Constants
{
    /// <summary>
    /// Keys of an exchange market status row, each prefixed "ST", and its handler names.
    /// </summary>
    public class StatusBean
    {
        public static String f_ExId = "STEXID";
        public static String f_ExSegmentId = "STExSegmentId";
        public static String f_Status = "STStatus";
        public static String SERVLET_LIST_STATUS = "ListStatus";
        public static String SERVLET_EDIT_STATUS = "EditStatus";
    }
}
