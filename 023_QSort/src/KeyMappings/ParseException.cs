/*
 * Defines an exception type that only forwards its message to Exception.
 */
using System;
namespace KeyMappings
{
	public class ParseException: Exception
	{
		public ParseException(string pMessage) : base (pMessage)
		{
		}
	}
}
