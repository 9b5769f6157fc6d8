/*
 * Column keys for one user's screen field row: user, mode, screen and field ids, a position, audit
 * stamps, four spare fields and a row state.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Column names of the UserScreenFields table, each prefixed "USF".
    /// </summary>
    public class UserScreenFieldBean
    {
        public static String f_Id = "USFID";
        public static String f_UsId = "USFUSID";
        public static String f_ModeId = "USFModeId";
        public static String f_ScrId = "USFSCRID";
        public static String f_SfId = "USFSFID";
        public static String f_Position = "USFPosition";
        public static String f_CreatedBy = "USFCreatedBy";
        public static String f_CreatedAt = "USFCreatedAt";
        public static String f_LastUpdatedBy = "USFLastUpdatedBy";
        public static String f_LastUpdatedAt = "USFLastUpdatedAt";
        public static String f_Field1 = "USFFIELD1";
        public static String f_Field2 = "USFFIELD2";
        public static String f_Field3 = "USFFIELD3";
        public static String f_Field4 = "USFFIELD4";
        /// <summary>
        /// NUMBER_OF_USERSCREENFIELD_PARAMETERS below is 15, the count of f_ keys from f_Id to this
        /// one; adding or removing a key leaves that count wrong unless it is changed too.
        /// </summary>
        public static String f_RowState = "USFROWSTATE";
        /// <summary>
        /// The number of f_ columns above.
        /// </summary>
        public static int NUMBER_OF_USERSCREENFIELD_PARAMETERS = 15;
    }
}
