using System;

namespace Constants
{
    /// <summary>
    /// Separators of the server market watch download: "$" between parts, "~" between rows,
    /// "|" between fields.
    /// </summary>
    public class Characters
    {
        public const char DOLLAR_CHAR = '$';
        public const char TILDA_CHAR = '~';
        public const char PIPE_CHAR = '|';
    }
}
