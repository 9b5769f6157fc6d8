using System;

namespace Constants
{
    /// <summary>
    /// Message ids: the text before the first "|" of each line of the broadcast and interactive
    /// streams.
    /// </summary>
    public class MessageIdentifiers
    {
        public const string MESSAGE_ORDER_STREAM = "50";
        public const string MESSAGE_TRADE_STREAM = "51";
        public const string MESSAGE_ADMIN_STREAM = "58";
        public const string MESSAGE_MARKET_BY_PRICE_TEXT = "60";
        public const string MESSAGE_MARKET_WATCH_TEXT = "61";
        public const string MESSAGE_MARKER_ALERT = "64";
        public const string MESSAGE_OPEN_INTEREST_TEXT = "70";
        public const string MESSAGE_MARGIN_POSITION = "82";
        public const string USER_DEPOSIT_CHANGED = "83";
        public const string USER_DEPOSIT_REMOVED = "84";
    }
}
