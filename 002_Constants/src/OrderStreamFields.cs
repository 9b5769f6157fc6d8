using System;

namespace Constants
{
    /// <summary>
    /// Field positions in an order stream message (id "50"); field 1 is the transaction code.
    /// </summary>
    public enum OrderStreamFields
    {
        EXCHANGE = 3,
        INSTRUMENT = 4,
        TOKEN = 8,
        SCRIPCODE = 11,
        USERID = 21,
        CLIENT_ID = 22,
        BUYSELLINDICATOR = 24,
        TOTALQUANTITY = 25,
        DISCLOSEDQTY = 27,
        SL_NORMAL = 28,
        CLIENT_PROPRIETARY = 29,
        ORDERBOOKTYPE = 30,
        LIMITMARKET = 31,
        TRIGGER_PRICE = 32
    }
}
