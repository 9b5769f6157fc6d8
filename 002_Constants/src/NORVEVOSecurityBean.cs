using System;

namespace Constants
{
    /// <summary>
    /// Column names of the NORVEVO part of a security, each prefixed "NSC" (the BSE columns in
    /// BSESecurityBean use "BSC").
    /// </summary>
    public class NORVEVOSecurityBean
    {
        public static String f_Id = "NSCID";
        public static String f_Token = "NSCToken";
        public static String f_BoardLotQuantity = "NSCBoardLotQuantity";
        public static String f_TickSize = "NSCTickSize";
    }
}
