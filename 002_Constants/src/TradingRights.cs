/*
 * Lists the TRG-prefixed key strings for a trading-right record, a parameter count, and the names
 * of the add, edit, pre-edit, list and delete requests. All members are public static and not
 * readonly, so a value reassigned anywhere is seen by every reader. There is no explicit
 * constructor, only the default one.
 */
using System;

namespace Constants
{
	public class TradingRights
	{
		public static String f_Id = "TRGID";
		public static String f_Type = "TRGType";
		public static String f_BrId = "TRGBRID";
		public static String f_UsId = "TRGUSID";
		public static String f_PfId = "TRGPFID";
		public static String f_UserLevel = "TRGUserLevel";
		public static String f_Exchange = "TRGExchange";
		public static String f_SecurityGroup = "TRGSecurityGroup";
		public static String f_Segment = "TRGSegment";
		public static String f_Symbol = "TRGSymbol";
		public static String f_Series = "TRGSeries";
		public static String f_InstrumentName = "TRGInstrumentName";
		public static String f_ExpiryDate = "TRGExpiryDate";
		public static String f_StrikePrice = "TRGStrikePrice";
		public static String f_OptionType = "TRGOptionType";
		public static String f_Permissions = "TRGPermissions";
		public static String f_CreatedBy = "TRGCreatedBy";
		public static String f_CreatedAt = "TRGCreatedAt";
		public static String f_LastUpdatedBy = "TRGLastUpdatedBy";
		public static String f_LastUpdatedAt = "TRGLastUpdatedAt";
		public static String f_Field1 = "TRGFIELD1";
		public static String f_Field2 = "TRGFIELD2";
		public static String f_Field3 = "TRGFIELD3";
		public static String f_Field4 = "TRGFIELD4";
		public static String f_RowState = "TRGROWSTATE";
		public static String f_Market = "TRGMarket";
		/// <summary>
		/// This is set by hand to a literal and is not computed from the f_ fields. Adding f_
		/// members such as f_Market does not change it.
		/// </summary>
		public static int NUMBER_OF_TRADINGRIGHTS_PARAMETERS = 25;
		public static String SERVLET_NAME_ADD_TRADING_RIGHT = "AddTradingRight";
		public static String SERVLET_NAME_EDIT_TRADING_RIGHT = "EditTradingRight";
		public static String SERVLET_NAME_PRE_EDIT_TRADING_RIGHT = "PreEditTradingRight";
		public static String SERVLET_NAME_LIST_TRADING_RIGHT = "ListTradingRight";
		public static String SERVLET_NAME_DELETE_TRADING_RIGHT = "DeleteTradingRight";
	}
}
