/*
 * Maps role-action properties to column names beginning with "RA" and names the servlets for
 * reading and changing roles. NUMBER_OF_ROLEACTION_PARAMETERS equals the 13 column names listed.
 */
namespace Constants{
    public class RoleActionBean{
            public static string f_Id = "RAID";
        public static string f_RoId = "RAROID";
        public static string f_AcId = "RAACID";
        public static string f_Grant = "RAGrant";
        public static string f_CreatedAt = "RACREATEDAT";
        public static string f_CreatedBy = "RACREATEDBY";
        public static string f_LastUpdatedAt = "RALASTUPDATEDAT";
        public static string f_LastUpdatedBy = "RALASTUPDATEDBY";
        public static string f_Field1 = "RAFIELD1";
        public static string f_Field2 = "RAFIELD2";
        public static string f_Field3 = "RAFIELD3";
        public static string f_Field4 = "RAFIELD4";
        public static string f_RowState = "RAROWSTATE";

            public static int NUMBER_OF_ROLEACTION_PARAMETERS = 13;
	
	public static string SERVLET_GETROLESACTIONS = "GetRolesActions";
	/// <summary>
	/// RoleBean has a member of this same name that holds "GetRoleDetails". The class written
	/// before the member therefore decides which servlet name a caller gets.
	/// </summary>
	public static string SERVLET_GET_ROLE_DETAILS = "ViewRole";
	public static string SERVLET_ADD_ROLE = "AddRole";
	public static string SERVLET_EDIT_ROLE = "EditRole";
	public static string SERVLET_DELETE_ROLE = "DeleteRole";
    }
}
