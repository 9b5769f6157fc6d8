using System;

namespace Constant
{
    /// <summary>
    /// Cell data types given to market watch cells, one per column display type.
    /// </summary>
    public class StringConstants
    {
        public const GridConstants.DataType NoDecimalString = GridConstants.DataType.STRING;
        public const GridConstants.DataType StringColorString = GridConstants.DataType.StringColor;
        public const GridConstants.DataType DecimalColorString = GridConstants.DataType.DecimalColor;
        public const GridConstants.DataType String_Left_AlignedString = GridConstants.DataType.String_Left_Aligned;
    }
}
