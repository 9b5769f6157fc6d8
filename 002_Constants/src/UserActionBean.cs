/*
 * Holds key strings for a user-action record with a grant-or-deny column, plus a parameter count
 * and the view and edit request names.
 */
using System;

namespace Constants
{
	public class UserActionBean
	{
		public static String f_CId = "UACID"; // UAC ID 
		public static String f_CUsId = "UACUSID"; // USID
		public static String f_CAcId = "UACACID"; // ACID
		public static String f_CGrant = "UACGrant"; // Grant / Deny
		public static String f_CreatedAt = "UACREATEDAT"; // created date
		public static String f_CreatedBy = "UACREATEDBY"; // created by
		public static String f_LastUpdatedAt = "UALASTUPDATEDAT"; // last updated at
		public static String f_LastUpdatedBy = "UALASTUPDATEDBY"; // last updated by
		/// <summary>
		/// Field1 to Field4 and RowState hold the same strings as in UserAlertBean, and the audit
		/// values here differ from that class only by case. Keys from the two classes collide if
		/// mixed in one map.
		/// </summary>
		public static String f_Field1 = "UAFIELD1";
		public static String f_Field2 = "UAFIELD2";
		public static String f_Field3 = "UAFIELD3";
		public static String f_Field4 = "UAFIELD4";
		public static String f_RowState = "UAROWSTATE";
		public static int NUMBER_OF_USERACTION_PARAMETERS = 13;
		public static String SERVLET_VIEW_USERACTIONS = "ViewUserActions";
		public static String SERVLET_EDIT_USERACTIONS = "EditUserActions";
	}
}
