namespace Constants
{
    /// <summary>
    /// Column keys for market watch field rows, each prefixed MWF. These are static strings, not
    /// constants. Callers read them at run time, so assigning to one anywhere changes that key for
    /// every caller.
    /// </summary>
    public class MarketWatchFieldBean
    {

        /** ptional - String 
     */
        public static string f_Id = "MWFID";
        /** Y - String 
     */
        public static string f_MwId = "MWFMWID";
        /** Y - String 
     */
        public static string f_FieldId = "MWFFieldId";
        /** Y - String 
     */
        public static string f_LegId = "MWFLegId";

        /// <summary>
        /// Key for the FMId column of a market watch field row. Its value keeps mixed case, while
        /// f_Id and the Field and RowState keys are upper case. Copy each key exactly rather than
        /// rebuilding it from the prefix.
        /// </summary>
        public static string f_FMId = "MWFFMId";
        /** Y - String 
     */
        public static string f_SortSequence = "MWFSortSequence";
        /** Y - String 
     */
        public static string f_SortOrder = "MWFSortOrder";
        /** Y - String 
     */
        public static string f_Position = "MWFPosition";
        /** Y - String 
     */
        public static string f_CreatedBy = "MWFCreatedBy";
        /** Y - String 
     */
        public static string f_CreatedAt = "MWFCreatedAt";
        /** Y - String 
     */
        public static string f_LastUpdatedBy = "MWFLastUpdatedBy";
        /** Y - String 
     */
        public static string f_LastUpdatedAt = "MWFLastUpdatedAt";
        /** Optional - String 
     */
        public static string f_Field1 = "MWFFIELD1";
        /** Optional - String 
     */
        public static string f_Field2 = "MWFFIELD2";
        /** Optional - String 
     */
        public static string f_Field3 = "MWFFIELD3";
        /** Optional - String 
     */
        public static string f_Field4 = "MWFFIELD4";
        /** Optional - String 
     */
        public static string f_RowState = "MWFROWSTATE";
        /** It contains the total number of parameters included in the MARKETWATCHFIELD Table. 
     */
        public static int NUMBER_OF_MARKETWATCHFIELD_PARAMETERS = 16;

    }// end of MarketWatchFieldBean class
}// end of namespace
