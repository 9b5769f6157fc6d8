/*
 * Names the servlets for deleting, editing, pre-editing, adding and listing brokers. The values
 * say Broker in the singular while the field names say BROKERS, so callers must use the value as
 * given.
 */
using System;

namespace Constants
{
    public class Brokers
    {
        public static String SERVLET_NAME_DELETE_BROKERS = "DeleteBroker";
        public static String SERVLET_NAME_EDIT_BROKERS = "EditBroker";
        public static String SERVLET_NAME_PREEDIT_BROKERS = "PreEditBroker";
        public static String SERVLET_NAME_ADD_BROKERS = "AddBroker";
        public static String SERVLET_NAME_LIST_BROKERS = "ListBroker";
    }
}
