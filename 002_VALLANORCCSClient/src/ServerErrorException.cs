/*
 * Carries the server's error list; the exception message is the first error's message, or null
 * when the list is null or empty.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace VALLANOR.CCS.Client
{
    public class ServerErrorException : Exception
    {
        public IEnumerable<ErrorDetails> Errors { get; private set; }

        public ServerErrorException(IEnumerable<ErrorDetails> errors)
            : base(errors?.FirstOrDefault()?.Message)
        {
            this.Errors = errors;
        }
    }
}
