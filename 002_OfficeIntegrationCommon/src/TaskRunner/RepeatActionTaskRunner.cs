/*
 * Repeatedly runs an action on a background task, pausing RepeatDelay after each run, with Start,
 * Stop and Dispose controlling the loop. The state moves from Stopped to Starting, Running,
 * Stopping and back to Stopped, and it changes through Interlocked compare-exchange so that
 * concurrent Start or Stop calls take effect only once. One cancellation source lives for the
 * whole runner and is cancelled only by Dispose, which also waits for the loop to end.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Hosting.Internal.Utils;
using NLog;

namespace OfficeIntegration.Common.TaskRunner
{
    public sealed class RepeatActionTaskRunner : IDisposable
    {
        public RepeatActionTaskRunner( RepeatActionTaskInfo taskInfo )
        {
            Guard.NotNull( taskInfo, nameof( taskInfo ) );
            Guard.NotNull( logger, nameof( logger ) );

            this.taskInfo = taskInfo;
        }

        /// <summary>
        /// taskState is stored as an int because Interlocked.CompareExchange has no overload for
        /// this enum.
        /// </summary>
        public TaskRunningState State => (TaskRunningState)taskState;

        /// <summary>
        /// Cancelling wakes the loop from its delay and signals the action's token; Wait then
        /// blocks until the current action returns.
        /// </summary>
        public void Dispose()
        {
            if ( !disposed )
            {
                disposed = true;

                cancellationTokenSource.Cancel();

                try
                {
                    taskRunnerLoopTask?.Wait();
                }
                catch ( AggregateException )
                {
                }

                cancellationTokenSource.Dispose();
            }
        }

        public void Start()
        {
            CheckForDisposed();

            // Only a Stopped runner starts. A call made while the runner is Stopping is ignored
            // until the loop sets Stopped, so Start right after Stop may do nothing.
            TaskRunningState originalTaskState = (TaskRunningState)Interlocked.CompareExchange( ref taskState, (int)TaskRunningState.Starting, (int)TaskRunningState.Stopped );

            if ( originalTaskState == TaskRunningState.Stopped )
            {
                logger.Trace( "Starting background task" );
                // Unwrap gives the loop's own task, which ends when the loop ends, not at its first
                // await.
                taskRunnerLoopTask = Task.Factory.StartNew( TaskRunnerLoopEntryPoint ).Unwrap();
                taskState = (int)TaskRunningState.Running;
            }
        }

        public void Stop()
        {
            CheckForDisposed();

            // Only a Running runner moves to Stopping; otherwise this call has no effect.
            TaskRunningState originalTaskState = (TaskRunningState)Interlocked.CompareExchange(
                ref taskState,
                (int)TaskRunningState.Stopping,
                (int)TaskRunningState.Running );

            if ( originalTaskState == TaskRunningState.Running )
            {
                logger.Trace( "Stopping background task" );
            }
        }

        private void CheckForDisposed()
        {
            if ( disposed )
            {
                throw new ObjectDisposedException( GetType().Name );
            }
        }

        private async Task TaskRunnerLoopEntryPoint()
        {
            // Stopping is only checked between runs, so a stop takes effect after the current
            // action and delay.
            while ( !cancellationTokenSource.IsCancellationRequested && taskState != (int)TaskRunningState.Stopping )
            {
                try
                {
                    // Action exceptions never end the loop: cancellations are dropped silently,
                    // anything else is logged, and the next run still follows after the delay. For
                    // example, a 2-second action with a 10-second delay starts at 0, 12 and 24
                    // seconds.
                    taskInfo.Action( cancellationTokenSource.Token );
                }
                catch ( OperationCanceledException )
                {
                }
                catch ( Exception ex )
                {
                    logger.Error( ex, "Action failed." );
                }

                try
                {
                    // A cancelled delay throws, and the exception is swallowed; the while
                    // condition then sees the cancellation and exits.
                    await Task.Delay( taskInfo.RepeatDelay, cancellationTokenSource.Token );
                }
                catch ( Exception )
                {
                }
            }

            // Resetting to Stopped here is what lets a later Start begin a new loop.
            taskState = (int)TaskRunningState.Stopped;
        }

        private readonly RepeatActionTaskInfo taskInfo;
        private Task taskRunnerLoopTask;
        private readonly CancellationTokenSource cancellationTokenSource = new CancellationTokenSource();
        private int taskState = (int)TaskRunningState.Stopped;
        private bool disposed = false;

        private static readonly ILogger logger = LogManager.GetCurrentClassLogger();
    }
}
