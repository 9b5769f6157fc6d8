using System;

namespace Constants
{
    /// <summary>
    /// Keys of a rights profile, each prefixed "PF", and the profile handler names.
    /// </summary>
    public class ProfileBean
    {
        public static String f_Id = "PFID";
        public static String f_Name = "PFName";
        public static String f_Description = "PFDescription";
        public static String f_RowState = "PFROWSTATE";

        public static String SERVLET_SEARCH_PROFILE = "SearchProfile";
        public static String SERVLET_GET_PROFILEDETAILS = "GetProfileDetails";
        public static String SERVLET_ADD_PROFILE = "AddProfile";
        public static String SERVLET_EDIT_PROFILE = "EditProfile";
        public static String SERVLET_DELETE_PROFILE = "DeleteProfile";
    }
}
