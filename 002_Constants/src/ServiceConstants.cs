using System;

namespace Constants
{
    /// <summary>
    /// Handler names of the back-office services.
    /// </summary>
    public class ServiceConstants
    {
        public static String ERROR_RECTIFY_REQ = "ErrorRectification";
    }
}
