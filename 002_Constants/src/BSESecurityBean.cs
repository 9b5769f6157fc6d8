/*
 * Maps BSC-prefixed column names for a record holding a security id (f_ScId), a scrip code and a
 * group name, with audit columns, four spare fields and a row state. It also names the
 * MapBSESecurity servlet.
 */
using System;

namespace Constants
{
    public class BSESecurityBean
    {
        public static String f_Id = "BSCID";
        public static String f_ScId = "BSCSCID";
        public static String f_ScripCode = "BSCScripCode";
        public static String f_CreatedBy = "BSCCreatedBy";
        public static String f_CreatedAt = "BSCCreatedAt";
        public static String f_LastUpdatedBy = "BSCLastUpdatedBy";
        public static String f_LastUpdatedAt = "BSCLastUpdatedAt";
        public static String f_GroupName = "BSCGroupName";
        public static String f_Field1 = "BSCFIELD1";
        public static String f_Field2 = "BSCFIELD2";
        public static String f_Field3 = "BSCFIELD3";
        public static String f_Field4 = "BSCFIELD4";
        public static String f_RowState = "BSCROWSTATE";

        /// <summary>
        /// A fixed integer typed in by hand, not computed from the fields declared above.
        /// </summary>
        public static int NUMBER_OF_BSESECURITY_PARAMETERS = 11;

        public static String SERVLET_NAME_MAP_BSE_SECURITY = "MapBSESecurity";
    }
}
