/*
 * Raised when a server reply cannot be read or converted, keeping the cause as InnerException.
 */
using System;

namespace VALLANOR.CCS.Client
{
    public class InvalidResponseContentException : Exception
    {
        public InvalidResponseContentException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
