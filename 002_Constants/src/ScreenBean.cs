/*
 * Maps screen properties to column names beginning with "SCR", covering tables, where clause,
 * display type, audit and spare fields. Every member is a mutable static that any code may
 * reassign.
 */
namespace Constants{
    public class ScreenBean{
            public static string f_Id = "SCRID";
        public static string f_Name = "SCRNAME";
        public static string f_Type = "SCRTYPE";
        public static string f_Tables = "SCRTables";
        public static string f_WhereClause = "SCRWhereClause";
        public static string f_CreatedBy = "SCRCreatedBy";
        public static string f_CreatedAt = "SCRCreatedAt";
        public static string f_LastUpdatedBy = "SCRLastUpdatedBy";
        public static string f_LastUpdatedAt = "SCRLastUpdatedAt";
        public static string f_Field1 = "SCRFIELD1";
        public static string f_Field2 = "SCRFIELD2";
        public static string f_Field3 = "SCRFIELD3";
        public static string f_Field4 = "SCRFIELD4";
        public static string f_RowState = "SCRROWSTATE";
        public static string f_DisplayType = "SCRDISPLAYTYPE";

            /// <summary>
            /// Equals the 15 column names above, f_DisplayType included, so adding a name means
            /// raising this count by hand.
            /// </summary>
            public static int NUMBER_OF_SCREEN_PARAMETERS = 15;
    }
}
