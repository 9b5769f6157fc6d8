namespace Constants
{
    /// <summary>
    /// Keys for MTM percentage rows, mostly prefixed MTMP, together with the handler names that
    /// list, pre-edit, add, edit and delete those rows. Field names and key strings differ in case
    /// in places, so copy each key exactly.
    /// </summary>
    public class MTMPercentage
    {

        /** Mandatory - String            
     */
        public static string f_MTMPID = "MTMPID";

        /// <summary>
        /// Stored as MTMPPFID in upper case, like the id key, while most other keys here use mixed
        /// case.
        /// </summary>
        public static string f_MTMPPFID = "MTMPPFID";


        /// <summary>
        /// The field name is f_MTMPUSId, but the stored key is MTMPUSID in upper case.
        /// </summary>
        public static string f_MTMPUSId = "MTMPUSID";
        public static string f_MTMPLevel = "MTMPLevel";
        /** Mandatory - String            
     */
        public static string f_MTMPExchangeId = "MTMPExchangeId";
        /** Mandatory - String            
     */
        public static string f_MTMPMarketId = "MTMPMarketId";
        /** Mandatory - String            
     */
        public static string f_MTMPSegmentId = "MTMPSegmentId";
        /** Mandatory - String            
     */
        public static string f_MTMPOrderType = "MTMPOrderType";
        /** Mandatory - String            
     */
        public static string f_MTMPWarningPercents = "MTMPWarningPercents";
        /** Mandatory - String            
     */
        public static string f_MTMPCutOffPercent = "MTMPCutoffPercent";
        /** Mandatory - String            
     */
        public static string f_MTMPCategory = "MTMPCategory";
        /* Y - String */
        public static string f_CreatedBy = "MTMPCreatedBy";
        /* Y - String */
        public static string f_CreatedAt = "MTMPCreatedAt";
        /* Y - String */
        public static string f_LastUpdatedAt = "MTMPLastUpdatedAt";
        /** Optional - String */
        public static string f_LastUpdatedBy = "MTMPLastUpdatedBy";
        /** Optional - String            
     */
        public static string f_Field1 = "MTMPField1";
        /** Optional - String            
     */
        public static string f_Field2 = "MTMPField2";
        /** Optional - String            
     */
        public static string f_Field3 = "MTMPField3";
        /** Optional - String            
     */
        public static string f_Field4 = "MTMPField4";
        /** Optional - String            
     */
        public static string f_RowState = "MTMPRowState";

        /** EditMtmPercentagesServlet : For Edit MTM Percentage servlet
    */
        public static string SERVLET_EDIT_MTMPERCENTAGE = "EditMtmPercentage";
        /** ListMtmPercentageServlet : Get the list from db and show to user
    */
        public static string SERVLET_VIEW_MTMPERCENTAGE = "ListMtmPercentage";
        /** PreEditMtmPercentageServlet : Get the particular record from db
    */
        public static string SERVLET_PRE_EDIT_MTMPERCENTAGE = "PreEditMtmPercentage";
        /** AddMtmPercentageServlet : For Add MtmPercentages
    */
        public static string SERVLET_ADD_MTMPERCENTAGE = "AddMtmPercentage";
        /** DeleteMtmPercentageServlet : Delete MtmPercentage
    */
        public static string SERVLET_DELETE_MTMPERCENTAGE = "DeleteMtmPercentage";

    } // end of MTMPercentage
}
