/*
 * Holds the servlet names for adding, editing, pre-editing and deleting right limits, plus two
 * keys whose text equals RightLimitBean.f_Id and f_Permissions.
 */
namespace Constants{
    public class RightsLimits {
            public static int NUMBER_OF_RIGHTSLIMITS_PARAMETERS = 37;
    	
    	public static string SERVLET_NAME_ADD_RIGHTSLIMITS = "AddRightLimit";
    	public static string SERVLET_NAME_EDIT_RIGHTSLIMITS = "EditRightLimit";
    	public static string SERVLET_NAME_PREEDIT_RIGHTSLIMITS = "PreEditRightLimit";
    	public static string SERVLET_NAME_DELETE_RIGHTSLIMITS = "DeleteRightLimit";
    	
    	/// <summary>
    	/// This is a separate field from RightLimitBean.f_Id, so reassigning one leaves the other
    	/// unchanged.
    	/// </summary>
    	public static string RLID = "RLID";
    	public static string RL_PERMISSIONS = "RLPermissions";
    }
}
