/*
 * Discards all logging: IsEnabled is always false, Log does nothing, and BeginScope returns a
 * scope whose Dispose does nothing. Empty creates a new instance on each call.
 */
using Microsoft.Extensions.Logging;
using System;

namespace VALLANOR.CCS.Client
{
    internal class NullLogger<TCategoryName> : ILogger<TCategoryName>
    {
        public static ILogger<TCategoryName> Empty()
        {
            return new NullLogger<TCategoryName>();
        }

        private class NullDisposable : IDisposable
        {
            public void Dispose() { }
        }

        #region ILogger<TCategoryName> Members

        public IDisposable BeginScope<TState>(TState state)
        {
            return new NullDisposable();
        }

        public bool IsEnabled(LogLevel logLevel)
        {
            return false;
        }
        
        public void Log<TState>(LogLevel logLevel, EventId eventId, TState state, Exception exception, Func<TState, Exception, string> formatter)
        {
        }

        #endregion
    }
}
