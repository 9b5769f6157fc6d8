using System;

namespace Constants
{
    /// <summary>
    /// Keys of a security group, each prefixed "SG".
    /// </summary>
    public class SecurityGroupBean
    {
        public static String f_Id = "SGID";
        public static String f_Name = "SGName";
        public static String f_Purpose = "SGPurpose";
        public static String f_ForLimits = "SGForLimits";
        public static String f_RowState = "SGROWSTATE";
    }
}
