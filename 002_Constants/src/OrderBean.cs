/*
 * Gives each order key as a static text field, so code reading an order row or building an order
 * request takes the key from here. The keys follow a row: routing and exchange first, then
 * instrument, user, quantities, prices, book and client details, status, and spare fields.
 */
using System;

namespace Constants
{
	/// <summary>
	/// Holds the lookup keys for one order row, prefixed "OR" like the columns of the Orders
	/// table; they are also the parameter names of the order entry servlets.
	/// </summary>
	public class OrderBean
	{
		public static String f_Id = "ORID";
		public static String f_Source = "ORSource";
		public static String f_Destination = "ORDestination";
		public static String f_Exchange = "ORExchange";
		public static String f_Market = "ORMarket";
		public static String f_Segment = "ORSegment";
		/// <summary>
		/// The field is f_NorvevoToken but its key text is "ORNSEToken"; use the field rather than
		/// a name built from it.
		/// </summary>
		public static String f_NorvevoToken = "ORNSEToken";
		public static String f_BseToken = "ORBSEToken";
		public static String f_Token = "ORToken";
		public static String f_InstrumentType = "ORInstrumentType";
		public static String f_Name = "ORName";
		public static String f_Symbol = "ORSymbol";
		public static String f_Series = "ORSeries";
		public static String f_ExpiryDate = "ORExpiryDate";
		public static String f_StrikePrice = "ORStrikePrice";
		public static String f_OptionType = "OROptionType";
		public static String f_AlphaChar = "ORAlphaChar";
		public static String f_TransactionCode = "ORTransactionCode";
		public static String f_UsId = "ORUSID";
		public static String f_USBackOfficeId = "ORUSBackOfficeId";
		public static String f_UsLoginId = "ORUSLoginId";
		public static String f_OrderNumber = "OROrderNumber";
		public static String f_BuySellIndicator = "ORBuySellIndicator";
		public static String f_Volume = "ORVolume";
		/// <summary>
		/// Volume and disclosed volume each have a "Remaining" partner key.
		/// </summary>
		public static String f_VolumeRemaining = "ORVolumeRemaining";
		public static String f_DisclosedVolume = "ORDisclosedVolume";
		public static String f_DisclosedVolumeRemaining = "ORDisclosedVolumeRemaining";
		public static String f_Price = "ORPrice";
		public static String f_TriggerPrice = "ORTriggerPrice";
		public static String f_GoodTillDate = "ORGoodTillDate";
		public static String f_BookType = "ORBookType";
		public static String f_ProClientIndicator = "ORProClientIndicator";
		public static String f_ParticipantType = "ORParticipantType";
		public static String f_Settlor = "ORSettlor";
		/// <summary>
		/// The field spelled f_IntuitionalClient holds "ORInstitutionalClient".
		/// </summary>
		public static String f_IntuitionalClient = "ORInstitutionalClient";
		public static String f_ActualApproverId = "ORActualApproverId";
		public static String f_AdminUsId = "ORAdminUsId";
		public static String f_Status = "ORStatus";
		public static String f_AuctionNumber = "ORAuctionNumber";
		public static String f_Remarks = "ORRemarks";
		/// <summary>
		/// Only f_Field1 and f_Field3 are defined here, while MarginPositionBean has all four spare
		/// fields.
		/// </summary>
		public static String f_Field1 = "ORFIELD1";
		public static String f_Field3 = "ORFIELD3";
		public static String f_RowState = "ORROWSTATE";
	}
}
