/*
 * Maps address fields to AD-prefixed column names. These cover the owner's entity id and type,
 * three address lines, city, state, country, pin code, phone, fax and email, audit columns, four
 * spare fields and a row state.
 */
using System;

namespace Constants
{
    public class AddressBean
    {
        public static String f_Id = "ADID";
        public static String f_Type = "ADType";
        /// <summary>
        /// Read together with f_EntityType. The id column alone does not say what kind of entity
        /// the address belongs to.
        /// </summary>
        public static String f_EntityId = "ADEntityId";
        public static String f_EntityType = "ADEntityType";
        public static String f_Line1 = "ADLine1";
        public static String f_Line2 = "ADLine2";
        public static String f_Line3 = "ADLine3";
        public static String f_City = "ADCity";
        public static String f_State = "ADState";
        public static String f_Country = "ADCountry";
        public static String f_PinCode = "ADPinCode";
        public static String f_PhoneNumber = "ADPhoneNumber";
        public static String f_FaxNumber = "ADFaxNumber";
        public static String f_Email = "ADEmail";
        public static String f_CreatedBy = "ADCreatedBy";
        public static String f_CreatedAt = "ADCreatedAt";
        public static String f_LastUpdatedBy = "ADLastUpdatedBy";
        public static String f_LastUpdatedAt = "ADLastUpdatedAt";
        public static String f_Field1 = "ADFIELD1";
        public static String f_Field2 = "ADFIELD2";
        public static String f_Field3 = "ADFIELD3";
        public static String f_Field4 = "ADFIELD4";
        public static String f_RowState = "ADROWSTATE";

        /// <summary>
        /// Matches the 23 fields above (f_Id through f_RowState), counted by hand. It does not
        /// update when a column is added.
        /// </summary>
        public static int NUMBER_OF_ADDRESS_PARAMETERS = 23;
    }
}
