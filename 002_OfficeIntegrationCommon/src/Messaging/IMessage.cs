namespace OfficeIntegration.Common.Messaging
{
    /// <summary>
    /// Marks a type that can be published on the message bus.
    /// </summary>
    public interface IMessage
    {
    }
}
