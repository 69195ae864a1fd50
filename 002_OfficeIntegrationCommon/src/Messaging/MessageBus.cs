/*
 * In-process publish/subscribe. Each bus keeps listeners per message type and delivers a published
 * message synchronously, on the caller's thread, to the listeners registered for exactly that
 * type. Every constructed bus joins a static set until Dispose, which lets PublishWide reach all
 * live buses. Listeners are held strongly or through weak references; weak entries whose target
 * has been collected are dropped after a Publish finds them. A listener that throws is logged, and
 * the remaining listeners still receive the message.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Hosting.Internal.Utils;
using NLog;

namespace OfficeIntegration.Common.Messaging
{
    public class MessageBus : IDisposable
    {
        public MessageBus()
        {
            lock ( instances )
            {
                instances.Add( this );
            }
        }

        /// <summary>
        /// Sends to every bus live when it starts; the static set is copied under its lock, so a
        /// bus may be created or disposed meanwhile.
        /// </summary>
        public static void PublishWide<T>( T message ) where T : IMessage
        {
            MessageBus[] buses;
            lock ( instances )
            {
                buses = instances.ToArray();
            }

            foreach ( var bus in buses )
            {
                bus.Publish( message );
            }
        }

        /// <summary>
        /// Adding the same listener twice stores it twice, so it consumes each message twice until
        /// it is removed twice.
        /// </summary>
        public void AddListener<T>( IMessageBusListener<T> listener ) where T : IMessage
        {
            Guard.NotNull( listener, nameof( listener ) );

            var collection = listeners.GetOrAdd( typeof( T ), _ => new SynchronizedCollection<object>() );
            collection.Add( listener );
        }

        /// <summary>
        /// Removes one strong registration. A weak one is stored as a WeakReference, which does not
        /// match the listener, so it goes away only once its target is collected.
        /// </summary>
        public void RemoveListener<T>( IMessageBusListener<T> listener ) where T : IMessage
        {
            Guard.NotNull( listener, nameof( listener ) );

            if ( listeners.TryGetValue( typeof( T ), out var collection ) )
            {
                collection.Remove( listener );
            }
        }

        /// <summary>
        /// The bus does not keep this listener alive; the caller must hold a reference for as long
        /// as the listener should receive messages.
        /// </summary>
        public void AddWeakListener<T>( IMessageBusListener<T> listener ) where T : IMessage
        {
            Guard.NotNull( listener, nameof( listener ) );

            var collection = listeners.GetOrAdd( typeof( T ), _ => new SynchronizedCollection<object>() );
            collection.Add( new WeakReference<IMessageBusListener<T>>( listener ) );
        }

        public void Publish<T>( T message ) where T : IMessage
        {
            Guard.NotNull( message, nameof( message ) );

            // Lookup uses the static type argument T, so a listener registered for a base type or
            // interface does not see derived messages.
            if ( listeners.TryGetValue( typeof( T ), out var collection ) )
            {
                var itemsToRemove = new List<object>();

                // Listeners are copied under the collection's lock, so a listener may be added or
                // removed, from any thread, while the message is delivered.
                object[] items;
                lock ( collection.SyncRoot )
                {
                    items = collection.ToArray();
                }

                foreach ( var item in items )
                {
                    try
                    {
                        switch ( item )
                        {
                            case IMessageBusListener<T> listener:
                                listener.Consume( message );
                                break;
                            case WeakReference<IMessageBusListener<T>> weakListenersRef:
                                if ( weakListenersRef.TryGetTarget( out var anotherListener ) )
                                {
                                    anotherListener.Consume( message );
                                }
                                else
                                {
                                    itemsToRemove.Add( weakListenersRef );
                                }
                                break;
                        }
                    }
                    catch ( Exception ex )
                    {
                        logger.Warn( ex, $"Error while publishing message {message} on {item}." );
                    }
                }

                // Dead weak references are removed after delivery, not during it; removing one
                // that another Publish has already removed does nothing.
                foreach ( var item in itemsToRemove )
                {
                    collection.Remove( item );
                }
            }
        }

        /// <summary>
        /// Only leaves the static set: the listeners stay, and direct Publish calls on this bus
        /// still deliver.
        /// </summary>
        public void Dispose()
        {
            lock ( instances )
            {
                instances.Remove( this );
            }
        }

        /// <summary>
        /// Values hold both listener objects and weak references to them, hence object. GetOrAdd
        /// keeps one collection per type even when two threads add at once.
        /// </summary>
        private readonly ConcurrentDictionary<Type, SynchronizedCollection<object>> listeners = new ConcurrentDictionary<Type, SynchronizedCollection<object>>();

        private static readonly ILogger logger = LogManager.GetCurrentClassLogger();
        /// <summary>
        /// Guarded by locking on itself in the constructor, Dispose and PublishWide.
        /// </summary>
        private static readonly HashSet<MessageBus> instances = new HashSet<MessageBus>();
    }
}
