/*
 * Creates a new runner on each call, choosing the kind by the info type; the caller owns the
 * runner and must dispose it.
 */
namespace OfficeIntegration.Common.TaskRunner
{
    public class TaskRunnerFactory
    {
        public RepeatActionTaskRunner Create( RepeatActionTaskInfo taskInfo )
        {
            return new RepeatActionTaskRunner( taskInfo );
        }

        public DelayedActionTaskRunner Create( DelayedActionTaskInfo taskInfo )
        {
            return new DelayedActionTaskRunner( taskInfo );
        }
    }
}
