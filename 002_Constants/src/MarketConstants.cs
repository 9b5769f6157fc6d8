using System;

namespace Constants
{
    /// <summary>
    /// Request parameter names and servlet paths for indices.
    /// </summary>
    public class MarketConstants
    {
        public static String PARAMINDEXSEGMENT = "indexsegment";
        public static String PARAMINDEXSOURCE = "indexsource";
        public static String PARAMINDICESBYQUARTEREXCHANGE = "indicesbyquarterexchange";
        public static String PARAMINDICESBYQUARTERNAME = "indicesbyquartername";

        //Servlet Uri
        public static String URL_LIST_INDICES = "/ListIndices";
        public static String URL_LIST_INDICES_BY_QUARTER = "/ListIndicesByQuarter";
    }
}
