/*
 * Names the columns of an IP address rule, each prefixed IA, as static string fields, followed by
 * a hand-kept count.
 */
namespace Constants
{
    public class IPAddressBean
    {
        public static string f_Id = "IAID";
        public static string f_BrId = "IABRID";
        public static string f_UsId = "IAUSID";
        public static string f_AddressFrom = "IAAddressFrom";
        public static string f_AddressTo = "IAAddressTo";
        public static string f_Allow = "IAAllow";
        public static string f_CreatedBy = "IACreatedBy";
        public static string f_CreatedAt = "IACreatedAt";
        public static string f_LastUpdatedBy = "IALastUpdatedBy";
        public static string f_LastUpdatedAt = "IALastUpdatedAt";
        public static string f_Field1 = "IAFIELD1";
        public static string f_Field2 = "IAFIELD2";
        public static string f_Field3 = "IAFIELD3";
        public static string f_Field4 = "IAFIELD4";
        public static string f_RowState = "IAROWSTATE";

        /// <summary>
        /// The value 15 equals the number of column fields above, f_Id through f_RowState. Adding a
        /// column requires updating it by hand.
        /// </summary>
        public static int NUMBER_OF_IPADDRESS_PARAMETERS = 15;
    }
}
