namespace OfficeIntegration.Common.TaskRunner
{
    /// <summary>
    /// The possible states for the task running service
    /// </summary>
    public enum TaskRunningState
    {
        /// <summary>
        /// Task is stopped
        /// </summary>
        Stopped,
        /// <summary>
        /// Task is stopping
        /// </summary>
        Stopping,
        /// <summary>
        /// Task is starting
        /// </summary>
        Starting,
        /// <summary>
        /// Task is running
        /// </summary>
        Running
    }
}
