/*
 * Holds UAD-prefixed key strings for an alert-detail row, along with code tables for its price
 * type, comparison type and value type. Each code is an int constant. Most price types and all
 * comparison types also have a display string. Nothing here links a string to its int, so the
 * pairing rests only on matching member names.
 */
using System;

namespace Constants
{
	public class UserAlertDetailBean
	{
		public static String f_Id = "UADID";
		public static String f_UaId = "UADUAID";

		public static String f_PriceType = "UADPriceType";
		public static String f_Type = "UADType";
		public static String f_ValueType = "UADValueType";
		public static String f_Value = "UADValue";
		public static String f_Count = "UADCount";
		public static String f_LastSentTime = "UADLastSentTime";
		public static String f_CreatedBy = "UADCreatedBy";
		public static String f_CreatedAt = "UADCreatedAt";
		public static String f_LastUpdatedBy = "UADLastUpdatedBy";
		public static String f_LastUpdatedAt = "UADLastUpdatedAt";
		public static String f_Field1 = "UADFIELD1";
		public static String f_Field2 = "UADFIELD2";
		public static String f_Field3 = "UADFIELD3";
		public static String f_Field4 = "UADFIELD4";
		public static String f_RowState = "UADROWSTATE";
		public static int NUMBER_OF_USERALERTDETAIL_PARAMETERS = 17;
		/// <summary>
		/// Strings and ints pair by name: for example, PRICETYPE_MBPBUY holds "Best Buy Price" and
		/// PRICETYPE_MBPBUY_VALUE holds 3. Letter case varies across these strings, so compare them
		/// exactly as written.
		/// </summary>
		public static String PRICETYPE_LTP = "Last Traded Price";
		public static String PRICETYPE_LTPCHANGE = "Last Traded Price Change";
		public static String PRICETYPE_MBPBUY = "Best Buy Price";
		public static String PRICETYPE_MBPSELL = "Best Sell Price";
		public static String PRICETYPE_ARBITRAG = "Arbitrage";
		public static String PRICETYPE_TRADEVOLUME = "Total Traded Volume";
		public static String PRICETYPE_LOWERCIRCUIT = "LOWER CIRCUIT";
		public static String PRICETYPE_UPPERCIRCUIT = "UPPER CIRCUIT";
		public static String PRICETYPE_INDEX = "Index Value";
		public static String PRICETYPE_INDEXCHANGE = "INDEX CHANGE";
		public static String PRICETYPE_TRADEVOLUMEVALUE = "Total Traded Value";
		public static int PRICETYPE_LTP_VALUE = 1;
		public static int PRICETYPE_LTPCHANGE_VALUE = 2;
		public static int PRICETYPE_MBPBUY_VALUE = 3;
		public static int PRICETYPE_MBPSELL_VALUE = 4;
		public static int PRICETYPE_ARBITRAG_VALUE = 5;
		public static int PRICETYPE_TRADEVOLUME_VALUE = 6;
		public static int PRICETYPE_LOWERCIRCUIT_VALUE = 7;
		public static int PRICETYPE_UPPERCIRCUIT_VALUE = 8;
		public static int PRICETYPE_INDEX_VALUE = 9;
		public static int PRICETYPE_INDEXCHANGE_VALUE = 10;
		public static int PRICETYPE_TRADEVOLUMEVALUE_VALUE = 11;
		/// <summary>
		/// Codes 12 to 14 are the percentage forms of LTPCHANGE, ARBITRAG and INDEXCHANGE, which
		/// also have the plain codes 2, 5 and 10. None of the three percentage codes has a display
		/// string.
		/// </summary>
		public static int PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE = 12;
		public static int PRICETYPE_ARBITRAG_PERCENTAGE_VALUE = 13;
		public static int PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE = 14;
		/// <summary>
		/// Comparison codes 1 to 3 pair by name with the three operator strings below. The
		/// price-type codes also begin at 1, so a bare 1 only has meaning once its table is known.
		/// </summary>
		public static int TYPE_GREATER_EQUAL_VALUE = 1;
		public static int TYPE_LESS_EQUAL_VALUE = 2;
		public static int TYPE_EQUAL_VALUE = 3;
		public static String TYPE_GREATER_EQUAL = ">=";
		public static String TYPE_LESS_EQUAL = "<=";
		public static String TYPE_EQUAL = ">=<";
		public static int VALUE_TYPE_AMOUNT = 1;
		public static int VALUE_TYPE_PERCENTAGE = 2;
	}
}
