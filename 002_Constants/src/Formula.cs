/*
 * Lists the column names of a formula record, prefixed FM, both as an ordered enumeration and as
 * static string fields.
 */
namespace Constants
{
    public class Formula
    {
        /// <summary>
        /// The members take 0 to 14 in the order listed, so each value is a position in this
        /// sequence. That order is not the order of the fields below, where the back-office id
        /// comes second and there is no field for FMUSID.
        /// </summary>
        public enum FORMULA_PRE_EDIT_SEQUENCE
        {
            FMID,
            FMUSID,
            FMName,
            FMFormula,
            FMNoOfLegs,
            FMCreatedBy,
            FMCreatedAt,
            FMLastUpdatedBy,
            FMLastUpdatedAt,
            FMFIELD1,
            FMFIELD2,
            FMFIELD3,
            FMFIELD4,
            FMROWSTATE,
            FMUSBACKOFFICEID
        }

        public static string f_Id = "FMID";
        /// <summary>
        /// The value is FMUSBackOfficeID, in mixed case, while the enumeration spells the matching
        /// member FMUSBACKOFFICEID.
        /// </summary>
        public static string f_UsBackOfficeid = "FMUSBackOfficeID";
        public static string f_Name = "FMName";
        public static string f_FormuLa = "FMFormula";
        public static string f_NoofleGs = "FMNoOfLegs";
        public static string f_CreatedBy = "FMCreatedBy";
        public static string f_CreatedAt = "FMCreatedAt";
        public static string f_LastUpdatedBy = "FMLastUpdatedBy";
        public static string f_LastUpdatedAt = "FMLastUpdatedAt";
        public static string f_Field1 = "FMFIELD1";
        public static string f_Field2 = "FMFIELD2";
        public static string f_Field3 = "FMFIELD3";
        public static string f_Field4 = "FMFIELD4";
        public static string f_RowState = "FMROWSTATE";
    }
}
