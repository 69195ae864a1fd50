namespace OfficeIntegration.Common.Messaging
{
    /// <summary>
    /// Interface for message bus listeners
    /// </summary>
    /// <typeparam name="T">The consumed type</typeparam>
    public interface IMessageBusListener<in T>
    {
        /// <summary>
        /// Called when a new message is received on the message bus
        /// </summary>
        /// <param name="message">The message</param>
        void Consume(T message);
    }
}
