/*
 * Runs an action once after a delay and coalesces requests. Calls made while a delay or the action
 * is pending are ignored, and the first call after the action finishes starts a new cycle. All
 * state changes happen under syncObject, while the action itself runs outside the lock.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using NLog;

namespace OfficeIntegration.Common.TaskRunner
{
    public class DelayedActionTaskRunner : IDisposable
    {
        public DelayedActionTaskRunner( DelayedActionTaskInfo taskInfo )
        {
            this.taskInfo = taskInfo;
        }

        /// <summary>
        /// With a five-second delay, calls at 0, 2 and 4 seconds run the action once, at 5 seconds;
        /// a further call at 6 seconds runs it again at 11.
        /// </summary>
        public void RunIfNotRunning()
        {
            lock ( syncObject )
            {
                if ( disposed )
                {
                    throw new ObjectDisposedException( GetType().Name );
                }

                if ( task == null )
                {
                    cancellationTokenSource = new CancellationTokenSource();
                    // The continuation runs whether the delay completes or is cancelled, so the
                    // state is reset in both cases.
                    task = Task.Delay( taskInfo.Delay, cancellationTokenSource.Token ).ContinueWith( HandleResult );
                }
            }
        }

        /// <summary>
        /// Cancelling stops a pending delay before the action runs; during the action, it only
        /// signals the token passed to it.
        /// </summary>
        public void Cancel()
        {
            lock ( syncObject )
            {
                cancellationTokenSource?.Cancel();
            }
        }

        public void Dispose()
        {
            lock ( syncObject )
            {
                disposed = true;
                cancellationTokenSource?.Cancel();
            }
        }

        private void HandleResult( Task delayTask )
        {
            if ( !cancellationTokenSource.IsCancellationRequested )
            {
                try
                {
                    taskInfo.Action( cancellationTokenSource.Token );
                }
                catch ( Exception ex )
                {
                    logger.Error( ex, "Failed to invoke action." );
                }
            }

            lock ( syncObject )
            {
                cancellationTokenSource?.Dispose();
                // Clearing task lets the next RunIfNotRunning call start a new cycle.
                task = null;
                cancellationTokenSource = null;
            }
        }

        private readonly DelayedActionTaskInfo taskInfo;
        private Task task;
        private CancellationTokenSource cancellationTokenSource;
        private bool disposed;
        private object syncObject = new object();

        private static readonly ILogger logger = LogManager.GetCurrentClassLogger();
    }
}
