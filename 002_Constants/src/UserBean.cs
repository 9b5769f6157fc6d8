using System;

namespace Constants
{
	/// <summary>
	/// Holds the lookup keys for a user account together with the user type and status codes.
	/// </summary>
	public class UserBean
	{
		/** User Id */
		public static String f_Id = "USID";

		/** Broker Id */
		public static String f_BrokerId = "USBROKERID";

		/** Owner Id */
		public static String f_OwnerId = "USOWNERID";

		/** Login Id */
		public static String f_LoginId = "USLOGINID";

		/** Status */
		public static String f_Status = "USStatus";

		/** User Type */
		public static String f_Type = "USType";

		/** Password */
		public static String f_Password = "USPassword";

		/** Mobile Password */
		public static String f_MobilePassword = "USMobilePassword";

		/** Transaction Password */
		public static String f_TransactionPassword = "USTransactionPassword";

		/** User Flags */
		public static String f_Flags = "USFlags";

		/** Salutation */
		public static String f_Salutation = "USSalutation";

		/** Firstname */
		public static String f_FirstName = "USFirstName";

		/** Middlename */
		public static String f_MiddleName = "USMiddleName";

		/** Lastname */
		public static String f_LastName = "USLastName";

		/** Mobile Number */
		public static String f_MobileDecimal = "USMobiledecimal";

		/** Email */
		public static String f_Email = "USEmail";

		/** BackOffice ID */
		public static String f_BackOfficeId = "USBackOfficeId";

		/** userby */
		public static String f_CreatedBy = "USCreatedBy";

		/** created date */
		public static String f_CreatedAt = "USCreatedAt";

		/** lastupdateby */
		public static String f_LastUpdatedBy = "USLastUpdatedBy";

		/** lastupdateon */
		public static String f_LastUpdatedAt = "USLastUpdatedAt";

		/// <summary>
		/// These general field and row state keys follow the same pattern as the other classes.
		/// </summary>
		public static String f_Field1 = "USFIELD1";
		public static String f_Field2 = "USFIELD2";
		public static String f_Field3 = "USFIELD3";
		public static String f_Field4 = "USFIELD4";
		public static String f_RowState = "USROWSTATE";

		/** profile name to show in list screen */
		public static String f_ProfileName = "USProfileId";
		/// <summary>
		/// This count is kept by hand and does not follow the twenty-three f_ keys above.
		/// </summary>
		public static int NUMBER_OF_USER_PARAMETERS = 26;

		/// <summary>
		/// Broker User
		/// </summary>
		public static int USER_TYPE_NORMAL = 1;

		/// <summary>
		/// Employee of the Broker
		/// </summary>
		public static int USER_TYPE_EMPLOYEE = 2;

		/// <summary>
		/// An administrator user managing users 
		/// </summary>
		public static int USER_TYPE_ADMINISTRATOR = 3;

		/// <summary>
		/// Non Resident Indian
		/// </summary>
		public static int USER_TYPE_NRI = 4;

		/** User Types */
		public static int NO_OF_USER_TYPES = 5;

		/** Corresponds to Type Id 'Active' */
		public static int USER_Status_Active = 1;

		/** Corresponds to Type Id 'InActive' */
		public static int USER_Status_InActive = 2;

		/** Corresponds to Type Id 'Suspended' */
		public static int USER_Status_Suspended = 3;

		/** User Login Status */
		public static int NO_OF_USER_STATUS = 4;
	}
}
