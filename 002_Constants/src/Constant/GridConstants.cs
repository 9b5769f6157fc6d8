/*
 * Holds the shared enumerations and string names that grid display code works with. The
 * enumerations cover a column's data type, a cell's tick state, sort direction and sort timing,
 * how a cell's state colour is drawn, and text alignment. The string names cover the grid's font
 * and colour entries, and the integer codes cover window layout and market watch kind. Most
 * enumerations give several names to one underlying number, so values set through different names
 * compare equal. No method runs here; everything is declared data.
 */
using System;

namespace Constant
{
    public class GridConstants
    {
        #region Declarations
        #region Enumerations

        /// <summary>
        /// The first twelve members take 0 to 11 in order, and every alias below them shares one of
        /// those numbers. When several names share a number, Enum.ToString or Enum.GetName may
        /// return any of those names, so code should compare values rather than name text.
        /// </summary>
        public enum DataType
        {
            DATA_TYPE_ALPHA,
            DATA_TYPE_STRING,
            DATA_TYPE_INTEGER,
            DATA_TYPE_DOUBLE,
            DATA_TYPE_DATE,
            DATA_TYPE_DATE_TIME,
            DATA_TYPE_TIME,
            DATA_TYPE_PURE_DATE,
            DATA_TYPE_PURE_DATE_TIME,
            DATA_TYPE_PURE_TIME,
            DATA_TYPE_EXPIRY_DATE,
            /// <summary>
            /// DATA_TYPE_BOOLEAN is 11, which is the base for the explicit value given to LONG
            /// further down.
            /// </summary>
            DATA_TYPE_BOOLEAN,
            /// <summary>
            /// The names the market watch controls use; each stands for the DATA_TYPE_ member it
            /// is set to. The members after them have values of their own.
            /// </summary>
            STRING = DATA_TYPE_STRING,
            IsString = DATA_TYPE_STRING,
            TEXT_DATA_TYPE = DATA_TYPE_STRING,
            GridTypeString = DATA_TYPE_STRING,
            Text = DATA_TYPE_STRING,
            INTEGER = DATA_TYPE_INTEGER,
            IsNumber = DATA_TYPE_INTEGER,
            NUMBERIC_DATA_TYPE = DATA_TYPE_INTEGER,
            NUMBER = DATA_TYPE_INTEGER,
            GridTypeNumber = DATA_TYPE_INTEGER,
            DOUBLE = DATA_TYPE_DOUBLE,
            IsDecimal = DATA_TYPE_DOUBLE,
            INTEGERS_AND_FLOATS = DATA_TYPE_DOUBLE,
            Float = DATA_TYPE_DOUBLE,
            Date = DATA_TYPE_DATE,
            DATE_DATA_TYPE = DATA_TYPE_DATE,
            LAST_DATE = DATA_TYPE_DATE,
            DateTime = DATA_TYPE_DATE_TIME,
            IsDateTime = DATA_TYPE_DATE_TIME,
            /// <summary>
            /// LONG is set explicitly to 12. Without that, it would follow IsDateTime (5) and
            /// become 6, clashing with DATA_TYPE_TIME. AMOUNT through CustomForeBackColor then
            /// count on from it as 13 to 18.
            /// </summary>
            LONG = DATA_TYPE_BOOLEAN + 1,
            AMOUNT,
            StringColor,
            DecimalColor,
            String_Left_Aligned,
            CustomBackColor,
            CustomForeBackColor
        }
        /// <summary>
        /// Defines the CellState which represents the current state of the Cell based on the tick update received for the corresponding value
        /// </summary>
        public enum CellState
        {
            /// <summary>
            /// NONE is 0, so a CellState that has never been assigned reads as NONE and its
            /// aliases.
            /// </summary>
            NONE,
            Up,
            DOWN,
            NOCHANGE,
            /// <summary>
            /// The names the market watch controls use for the four states above.
            /// </summary>
            FitCell = NONE,
            CELL_DEFAULT_CELL = NONE,
            TICKEND = NONE,
            CellUp = Up,
            CELL_UP = Up,
            CellStateGoingUp = Up,
            CellDown = DOWN,
            CELL_DOWN = DOWN,
            CellStateGoingDown = DOWN,
            CellNochange = NOCHANGE,
            CELL_NOCHANGE = NOCHANGE,
            CellStateNoChange = NOCHANGE,
            SAME = NOCHANGE,
        };
        /// <summary>
        /// Defines the Sort Direction for each column
        /// </summary>
        public enum SortDirection
        {
            /// <summary>
            /// The values run 0, 1 and 2. DESCENDING is a correctly spelled alias of DESENDING and
            /// shares its value, 2.
            /// </summary>
            NONE,
            ASCENDING,
            DESENDING,
            SortNone = NONE,
            NOSORT = NONE,
            SortASC = ASCENDING,
            SortDESC = DESENDING,
            DESCENDING = DESENDING
        };
        /// <summary>
        /// Defines the Sort Type for each grid
        /// </summary>
        public enum SortType
        {
            /// <summary>
            /// Numbering starts at 1, so default(SortType), which is 0, matches no named member.
            /// </summary>
            NoSort = 1,
            FixedPeriodBased,
            OnEveryTick,
            NOAutosort = NoSort,
            SortOnBoot = FixedPeriodBased,
            sortOnContinues = OnEveryTick,
            ByColumnValue = OnEveryTick
        };
        public enum FillStyleBorder
        {
            /// <summary>
            /// FILLBORDER (1) has no alias; every alias below maps to 0 or 2.
            /// </summary>
            ONLYFONTCOLOR=0,
            FILLBORDER,
            FILLBACKGROUND,
            /// <summary>
            /// The names the market watch controls use: the cell filled with the state colour,
            /// or only the text in it.
            /// </summary>
            FillData = FILLBACKGROUND,
            BorderStyleFill = FILLBACKGROUND,
            Rectangle = FILLBACKGROUND,
            flBoth = FILLBACKGROUND,
            BorderData = ONLYFONTCOLOR,
            FontStyleFill = ONLYFONTCOLOR,
            Font = ONLYFONTCOLOR,
            Inbound = ONLYFONTCOLOR
        };
        public enum TextAlignment
        {
            LEFT,
            RIGHT,
            CENTER,
            AlignLeft = LEFT,
            LeftAlign = LEFT,
            AlignRight = RIGHT,
            RightAlign = RIGHT,
            AlignCenter = CENTER,
            CenterAlign = CENTER
        };
        /// <summary>
        /// This is a compile-time const, so any assembly that uses it copies the value 1 into its
        /// own build.
        /// </summary>
        public const int KEYPRESS_DURATION = 1;
        /// <summary>
        /// This is a static field rather than a const, so it can be reassigned at run time, and
        /// every reader in the process then sees the new file name.
        /// </summary>
        public static string FILE_NAME = "ColorSettings.txt";

        #endregion
        #region Constants
        /// <summary>
        /// These hold digit strings, not numbers, so they compare equal only to the text "1", "2"
        /// or "3".
        /// </summary>
        public const string TYPE_ONE = "1";
        public const string TYPE_TWO = "2";
        public const string TYPE_THREE = "3";

        #endregion
        #region String
        /// <summary>
        /// Each of these is a static, non-readonly string naming one font or colour entry, and
        /// assigning one changes it for all readers. For each of the Up, Down and Nochange states
        /// there are five names: fill background, border background, fill foreground, border
        /// foreground and font colour.
        /// </summary>
        public static string GridFont = "GridFont";
        public static string RowSelectBGColor = "RowSelectBGColor";
        public static string CellSelectBGColor = "CellSelectBGColor";
        /// <summary>
        /// The field names BGColor and FGColor differ from the text they hold, which starts with
        /// Grid.
        /// </summary>
        public static string BGColor = "GridBGColor";
        public static string FGColor = "GridFGColor";
        public static string UpFillBGColor = "CellUpFillBGColor";
        public static string UpBorderBGColor = "CellUpBorderBGColor";
        public static string UpFillFGColor = "CellUpFillFGColor";
        public static string UpBorderFGColor = "CellUpBorderFGColor";
        public static string UpFontColor = "CellUpFontColor";
        public static string DownFillFGColor = "CellDownFillFGColor";
        public static string DownBorderFGColor = "CellDownBorderFGColor";
        public static string DownFillBGColor = "CellDownFillBGColor";
        public static string DownBorderBGColor = "CellDownBorderBGColor";
        public static string DownFontColor = "CellDownFontColor";
        public static string NochangeFillBGColor = "CellNochangeFillBGColor";
        public static string NochangeBorderBGColor = "CellNochangeBorderBGColor";
        public static string NochangeFillFGColor = "CellNochangeFillFGColor";
        public static string NochangeBorderFGColor = "CellNochangeBorderFGColor";
        /// <summary>
        /// This value spells NoChange with a capital C, unlike the other four no-change names, so a
        /// case-sensitive match must use the text exactly as written.
        /// </summary>
        public static string NoChangeFontColor = "CellNoChangeFontColor";
        public static string MWTickStyle = "MWTickStyle";

        //MultiWindowPortfolio tick update codes
        public const int SIDE_BY_SIDE = 2;
        /// <summary>
        /// The layout codes reuse 1 and 2, the same numbers as ARBITRAGE_MW and
        /// GENERICARBITRAGE_MW, so the integer alone does not tell which group a value came from.
        /// </summary>
        public const int ONE_BELOW_OTHER = 1;
        /// <summary>
        /// The market watch kinds run 0 to 2.
        /// </summary>
        public const int NORMAL_MW = 0;
        public const int ARBITRAGE_MW = 1;
        public const int GENERICARBITRAGE_MW = 2;

        #endregion
        #endregion
    }
}
