/*
 * Immutable pair of a delay and the action that DelayedActionTaskRunner runs once that delay has
 * passed; the action receives a token that signals cancellation.
 */
using System;
using System.Threading;
using Hosting.Internal.Utils;

namespace OfficeIntegration.Common.TaskRunner
{
    public class DelayedActionTaskInfo
    {
        public DelayedActionTaskInfo( TimeSpan delay, Action<CancellationToken> action )
        {
            Guard.NotNull( action, nameof( action ) );

            Delay = delay;
            Action = action;
        }

        public TimeSpan Delay { get; }
        public Action<CancellationToken> Action { get; }
    }
}
