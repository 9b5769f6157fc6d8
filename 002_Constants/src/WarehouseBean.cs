using System;

namespace Constants
{
    /// <summary>
    /// Keys of an NCDEX warehouse row, each prefixed "WH", and the handler that lists them.
    /// </summary>
    public class WarehouseBean
    {
        public static String f_LocationName = "WHLocationName";
        public static String f_Symbol = "WHSymbol";
        public static String f_DeleteFlag = "WHDeleteFlag";
        public static String SERVLET_LIST_WAREHOUSE_DETAILS = "ListWarehouseDetails";
    }
}
