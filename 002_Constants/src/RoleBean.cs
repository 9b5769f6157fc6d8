/*
 * Maps role properties to column names beginning with "RO" and names the servlets for adding,
 * reading and listing roles. NUMBER_OF_ROLE_PARAMETERS matches the 11 column names listed.
 */
namespace Constants {
    public class RoleBean {
            public static string f_Id = "ROID";
        public static string f_Name = "ROName";
        public static string f_CreatedAt = "ROCREATEDAT";
        public static string f_CreatedBy = "ROCREATEDBY";
        public static string f_LastUpdatedAt = "ROLASTUPDATEDAT";
        public static string f_LastUpdatedBy = "ROLASTUPDATEDBY";
        public static string f_Field1 = "ROFIELD1";
        public static string f_Field2 = "ROFIELD2";
        public static string f_Field3 = "ROFIELD3";
        public static string f_Field4 = "ROFIELD4";
        public static string f_RowState = "ROROWSTATE";

            public static int NUMBER_OF_ROLE_PARAMETERS = 11;
	
	/// <summary>
	/// Holds the same text as RoleActionBean.SERVLET_ADD_ROLE but is a separate field, so changing
	/// one does not change the other.
	/// </summary>
	public static string SERVLET_ADD_ROLE = "AddRole";
	public static string SERVLET_GET_ROLE_DETAILS = "GetRoleDetails";
	public static string SERVLET_LIST_ROLES = "ListRole";
    }
}
