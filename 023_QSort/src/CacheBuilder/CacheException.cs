/*
 * Defines an exception type that only forwards its message to Exception.
 */
using System;
namespace CacheBuilder
{
	public class CacheException: Exception
	{
		public CacheException(string pMessage) : base (pMessage)
		{
		}
	}
}
