namespace Constants
{
    /// <summary>
    /// Handler names for adding, editing, pre-editing and mapping NSC securities, plus the NSC id
    /// key. The handler strings read NORVEVO while the class and id key read NSC. Keep each string
    /// identical to the handler name it selects.
    /// </summary>
    public class NSCSecurities
    {

        /** AddNORVEVOSecurityServlet : For Add NSC Security
    */
        public static string SERVLET_NAME_NORVEVO_ADD_SECURITY = "AddNORVEVOSecurity";
        /** EditNORVEVOSecurityServlet : For Edit NSC Security
    */
        public static string SERVLET_NAME_NORVEVO_EDIT_SECURITY = "EditNORVEVOSecurity";
        /** PreEditNORVEVOSecurityServlet : For Pre Edit NSC Security
    */
        public static string SERVLET_NAME_NORVEVO_PREEDIT_SECURITY = "PreEditNORVEVOSecurity";
        /** MapNORVEVOSecurityServlet : Map NORVEVO Security from vendor
    */
        public static string SERVLET_NAME_MAP_NSESECURITY = "MapNORVEVOSecurity";

        /** It contains the total number of parameters included in the Security Table table. 
     */
        public static int NUMBER_OF_NSC_SECURITY_PARAMETERS = 52;

        /** NSC Security id
    */
        /** Key for Id */
        public static string NSC_ID = "NSCID";

    }// end of class NSCSecurities
}
