/*
 * Runs an async action and, when it throws T, retries it after a fixed delay up to a set number of
 * attempts.
 */
using System;
using System.Threading.Tasks;

namespace OfficeIntegration.Common.Retries
{
    public class RetryPolicy<T> where T : Exception
    {
        public RetryPolicy( int attempts, TimeSpan attemptDelay )
        {
            this.attempts = attempts;
            this.attemptDelay = attemptDelay;
        }

        /// <summary>
        /// Binds context into the error callback and forwards to the two-argument overload.
        /// </summary>
        public Task<TResult> ExecuteWithRetry<TResult, TContext>( Func<Task<TResult>> action, Action<T, TContext> onErrorAction, TContext context ) =>
            ExecuteWithRetry( action, ex => onErrorAction( ex, context ) );

        /// <summary>
        /// Other exception types propagate at once. With attempts set to 3, the action runs up to
        /// three times with two delays between runs, onErrorAction sees every failure, and the
        /// exception from the third failure is thrown.
        /// </summary>
        public async Task<TResult> ExecuteWithRetry<TResult>( Func<Task<TResult>> action, Action<T> onErrorAction )
        {
            T exception = default;
            int attempt = 0;

            while ( true )
            {
                try
                {
                    return await action();
                }
                catch ( T ex )
                {
                    exception = ex;
                    onErrorAction?.Invoke( ex );
                }

                attempt++;

                if ( attempt == attempts )
                {
                    throw exception;
                }

                await Task.Delay( attemptDelay );
            }
        }

        private readonly int attempts;
        private readonly TimeSpan attemptDelay;
    }
}
