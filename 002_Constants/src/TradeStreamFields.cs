using System;

namespace Constants
{
    /// <summary>
    /// Field positions in a trade stream message (id "51"), the column order of the TRADES table.
    /// </summary>
    public enum TradeStreamFields
    {
        EXCHANGE = 2,
        INSTRUMENT = 3,
        SEGMENTS = 4,
        TOKEN = 7,
        SCRIPCODE = 10,
        EXPIRY = 13,
        DELIVERYINTRADAY = 16,
        USERID = 21,
        TRADENO = 23,
        BUYSELL = 24,
        TRADEPRICE = 26,
        ORDERNUMBER = 27,
        BROKERID = 28
    }
}
