/*
 * Holds two bank key strings and three slash-prefixed bank request paths; BankAccountNumber reuses
 * the UBFIELD4 slot.
 */
using System;

namespace Constants
{
	public class UserBankBean
	{
		public static String f_BnkId = "UBBnkId";
		public static String BankAccountNumber = "UBFIELD4";
		public static String URL_LIST_BANK = "/ListBanks";
		public static String URL_PRE_EDIT_BANK = "/PreEditBank";
		public static String URL_EDIT_BANK = "/EditBank";
	}
}
