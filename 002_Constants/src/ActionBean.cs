/*
 * Maps each action field to its AC-prefixed column name and records in NUMBER_OF_ACTION_PARAMETERS
 * how many such fields there are.
 */
using System;

namespace Constants
{
    public class ActionBean
    {
        public static String f_Id = "ACID";
        public static String f_Name = "ACName";
        public static String f_Type = "ACType";
        public static String f_CreatedAt = "ACCREATEDAT";
        public static String f_CreatedBy = "ACCREATEDBY";
        public static String f_LastUpdatedAt = "ACLASTUPDATEDAT";
        public static String f_LastUpdatedBy = "ACLASTUPDATEDBY";
        public static String f_Field1 = "ACFIELD1";
        public static String f_Field2 = "ACFIELD2";
        public static String f_Field3 = "ACFIELD3";
        public static String f_Field4 = "ACFIELD4";
        public static String f_RowState = "ACROWSTATE";

        /// <summary>
        /// Equals the twelve f_ fields above. It is a typed-in int, not computed, so it stays 12
        /// when a column is added unless edited by hand.
        /// </summary>
        public static int NUMBER_OF_ACTION_PARAMETERS = 12;
        public static String SERVLET_GET_ACTIONS = "GetActions";
    }
}
