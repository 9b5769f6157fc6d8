/*
 * Handler names, with no leading slash, for listing security groups, for reading, adding and
 * editing a group's details, and for deleting a whole group.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Handler names for security groups and their members.
    /// </summary>
    public class SecurityGroupDetailBean
    {
        public static String SERVLET_LIST_SECURITYGROUP = "ListSecurityGroup";
        public static String SERVLET_GET_SECURITYGROUPDETAILS = "GetSecurityGroupDetails";
        public static String SERVLET_ADD_SECURITYGROUPDETAILS = "AddSecurityGroupDetails";
        public static String SERVLET_EDIT_SECURITYGROUPDETAILS = "EditSecurityGroupDetails";
        public static String SERVLET_DELETE_SECURITYGROUP = "DeleteSecurityGroup";
    }
}
