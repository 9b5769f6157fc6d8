/*
 * Defines UA-prefixed key strings for a user-alert record. These cover the instrument it watches,
 * its price type, type, value type and value, its count, validity, activity and interval, and its
 * audit columns. The class also holds a parameter count and the request names for listing, adding,
 * editing and deleting alerts. The Pre-prefixed names are separate strings kept alongside the
 * plain add and edit names.
 */
using System;

namespace Constants
{
	public class UserAlertBean
	{
		public static String f_Id = "UAID";
		public static String f_UsId = "UAUSID";
		public static String f_ExId = "UAEXID";
		public static String f_SegmentId = "UASegmentId";
		public static String f_Token = "UAToken";
		public static String f_NorvevoToken = "UANSEToken";
		public static String f_BseToken = "UABSEToken";
		public static String f_Symbol = "UASymbol";
		public static String f_Series = "UASeries";
		public static String f_InstrumentName = "UAInstrumentName";
		public static String f_ExpiryDate = "UAExpiryDate";
		public static String f_StrikePrice = "UAStrikePrice";
		public static String f_OptionType = "UAOptionType";
		public static String f_IndexName = "UAIndexName";
		public static String f_PriceType = "UAPriceType";
		public static String f_Type = "UAType";
		public static String f_ValueType = "UAValueType";
		public static String f_Value = "UAValue";
		public static String f_Count = "UACount";
		public static String f_ValidUpTo = "UAValidUpto";
		public static String f_Active = "UAActive";
		public static String f_Interval = "UAInterval";
		public static String f_LastSentTime = "UALastSentTime";
		public static String f_CreatedBy = "UACreatedBy";
		public static String f_CreatedAt = "UACreatedAt";
		public static String f_LastUpdatedBy = "UALastUpdatedBy";
		public static String f_LastUpdatedAt = "UALastUpdatedAt";
		/// <summary>
		/// These five values are shared character for character with UserActionBean, so the keys of
		/// the two classes collide in any shared lookup.
		/// </summary>
		public static String f_Field1 = "UAFIELD1";
		public static String f_Field2 = "UAFIELD2";
		public static String f_Field3 = "UAFIELD3";
		public static String f_Field4 = "UAFIELD4";
		public static String f_RowState = "UAROWSTATE";
		/// <summary>
		/// This is a literal kept by hand, not a count of the fields.
		/// </summary>
		public static int NUMBER_OF_USERALERT_PARAMETERS = 32;
		public static String SERVLET_LIST_USERALERTS = "ListUserAlert";
		public static String SERVLET_PREADD_USERALERT = "PreAddUserAlert";
		public static String SERVLET_ADD_USERALERT = "AddUserAlert";
		public static String SERVLET_PREEDIT_USERALERT = "PreEditUserAlert";
		public static String SERVLET_EDIT_USERALERT = "EditUserAlert";
		public static String SERVLET_DELETE_USERALERT = "DeleteUserAlert";
	}
}
