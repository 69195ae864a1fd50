/*
 * Immutable settings for RepeatActionTaskRunner: the action and the pause that follows each run.
 */
using System;
using System.Threading;
using Hosting.Internal.Utils;

namespace OfficeIntegration.Common.TaskRunner
{
    public class RepeatActionTaskInfo
    {
        public RepeatActionTaskInfo( TimeSpan repeatDelay, Action<CancellationToken> action )
        {
            Guard.NotNull( action, nameof( action ) );

            RepeatDelay = repeatDelay;
            Action = action;
        }

        /// <summary>
        /// Counted from the end of one run to the start of the next, not as the interval between
        /// starts.
        /// </summary>
        public TimeSpan RepeatDelay { get; }

        public Action<CancellationToken> Action { get; }
    }
}
