/*
 * Names the UBD-prefixed columns of a user bank record: ids, bank name and transaction type,
 * twelve numbered spare fields, audit columns, a row state and a check flag. It also gives the
 * AddUserBankDetail servlet name.
 */
using System;

namespace Constants
{
    public class AddUserBankTransaction
    {
        public static String f_Id = "UBDID";
        public static String f_Usid = "UBDUSID";
        public static String f_BankName = "UBDBankName";
        public static String f_TransType = "UBDTransType";
        public static String f_Field1 = "UBDField1";
        public static String f_Field2 = "UBDField2";
        public static String f_Field3 = "UBDField3";
        public static String f_Field4 = "UBDField4";

        /// <summary>
        /// The numbered spare columns carry on from f_Field4 through f_Field12, so there are twelve
        /// in all.
        /// </summary>
        public static String f_Field5 = "UBDField5";
        public static String f_Field6 = "UBDField6";
        public static String f_Field7 = "UBDField7";
        public static String f_Field8 = "UBDField8";
        public static String f_Field9 = "UBDField9";
        public static String f_Field10 = "UBDField10";
        public static String f_Field11 = "UBDField11";
        public static String f_Field12 = "UBDField12";

        public static String f_CreatedBy = "UBDCreatedBy";
        public static String f_CreatedAt = "UBDCreatedAt";
        public static String f_LastUpdatedBy = "UBDLastUpdatedBy";
        public static String f_LastUpdatedAt = "UBDLastUpdatedAt";
        public static String f_RowState = "UBDROWSTATE";
        /// <summary>
        /// Holds the same column text as f_CreatedBy under a second name. Code using either name
        /// reaches the same column only while both strings are kept equal.
        /// </summary>
        public static String t_CreatorColumnName = "UBDCreatedBy";
        public static String f_CheckFlag = "UBDCHECKFLAG";

        public static String SERVLET_NAME_ADDUSERBANKDETAIL = "AddUserBankDetail";
    }
}
