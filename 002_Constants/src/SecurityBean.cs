using System;

namespace Constants
{
    /// <summary>
    /// Column names of the Securities table, each prefixed "SC".
    /// </summary>
    public class SecurityBean
    {
        public static String f_Id = "SCID";
        public static String f_Symbol = "SCSymbol";
        public static String f_Series = "SCSeries";
        public static String f_CompanyName = "SCCompanyName";
        public static String f_Permissions = "SCPermissions";
    }
}
