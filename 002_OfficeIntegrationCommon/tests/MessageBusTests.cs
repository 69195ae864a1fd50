/*
 * These xUnit tests cover MessageBus delivery and removal, including a listener that removes
 * itself during delivery. They check that a throwing listener is isolated, that weak listeners are
 * dropped after garbage collection, and that the static PublishWide broadcast works. They also
 * cover Windsor registration of a scoped bus and a singleton TaskRunnerFactory. Listener records
 * each text it consumes and can be set to throw, to count itself in a shared static counter, or to
 * run a callback after recording.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using Castle.MicroKernel.Lifestyle;
using Castle.Windsor;
using OfficeIntegration.Common.Messaging;
using OfficeIntegration.Common.TaskRunner;
using Xunit;

namespace OfficeIntegration.Common.Tests
{
    public class TextMessage : IMessage
    {
        public string Text { get; set; }
    }

    public class Listener : IMessageBusListener<TextMessage>
    {
        /// <summary>
        /// It is static so a listener that has been collected can still be counted; the
        /// weak-listener test resets it to 0 before publishing.
        /// </summary>
        public static int WeakCount;
        public List<string> Received { get; } = new List<string>();
        public bool Fail { get; set; }
        public bool CountWeak { get; set; }
        public Action OnConsume { get; set; }

        public void Consume( TextMessage message )
        {
            // Counting happens before the Fail check, so a counted listener registers the call
            // even if it then throws.
            if ( CountWeak )
            {
                Interlocked.Increment( ref WeakCount );
            }

            if ( Fail )
            {
                throw new InvalidOperationException( "listener failed" );
            }

            Received.Add( message.Text );
            // The callback runs after the text is recorded, so a callback that removes the
            // listener or disposes its bus still leaves this message in Received.
            OnConsume?.Invoke();
        }
    }

    public class MessageBusTests
    {
        [Fact]
        public void PublishReachesListenersUntilRemoved()
        {
            using ( var bus = new MessageBus() )
            {
                var listener = new Listener();
                bus.AddListener( listener );

                bus.Publish( new TextMessage { Text = "one" } );
                // After removal, "two" must not reach the listener, so Received holds only "one".
                bus.RemoveListener( listener );
                bus.Publish( new TextMessage { Text = "two" } );

                Assert.Equal( new[] { "one" }, listener.Received );

                // A listener that removes itself while the message is delivered.
                var once = new Listener();
                var other = new Listener();
                // Here once removes itself while "three" is being delivered. It gets "three" but
                // not "four", and other, added after it, still gets both. Removal in the middle of
                // a publish must therefore not skip the remaining listeners.
                once.OnConsume = () => bus.RemoveListener( once );
                bus.AddListener( once );
                bus.AddListener( other );
                bus.Publish( new TextMessage { Text = "three" } );
                bus.Publish( new TextMessage { Text = "four" } );

                Assert.Equal( new[] { "three" }, once.Received );
                Assert.Equal( new[] { "three", "four" }, other.Received );
                // A null message and a null listener are both rejected with ArgumentNullException.
                Assert.Throws<ArgumentNullException>( () => bus.Publish<TextMessage>( null ) );
                Assert.Throws<ArgumentNullException>( () => bus.AddListener<TextMessage>( null ) );
            }
        }

        [Fact]
        public void FailingListenerDoesNotStopTheOthers()
        {
            using ( var bus = new MessageBus() )
            {
                var failing = new Listener { Fail = true };
                var working = new Listener();
                bus.AddListener( failing );
                bus.AddListener( working );

                // The failing listener is registered first and throws, yet working must still
                // receive "hello".
                bus.Publish( new TextMessage { Text = "hello" } );

                Assert.Equal( new[] { "hello" }, working.Received );
            }
        }

        [Fact]
        public void WeakListenerIsDroppedOnceCollected()
        {
            using ( var bus = new MessageBus() )
            {
                var kept = new Listener();
                // kept is referenced by this method until GC.KeepAlive at the end, so it survives
                // the collections below.
                bus.AddWeakListener( kept );
                // Made on another thread so that no stack slot of this one keeps it alive.
                var thread = new Thread( () => bus.AddWeakListener( new Listener { CountWeak = true } ) );
                thread.Start();
                thread.Join();

                // Collecting, waiting for finalizers and collecting again leaves the listener made
                // on the other thread unreachable and reclaimed before the publish.
                GC.Collect();
                GC.WaitForPendingFinalizers();
                GC.Collect();
                // The counter is reset after collection, so it counts only the Consume calls made
                // by this Publish; the expected 0 means the collected listener was not called.
                Listener.WeakCount = 0;
                bus.Publish( new TextMessage { Text = "weak" } );

                Assert.Equal( 0, Listener.WeakCount );
                Assert.Equal( new[] { "weak" }, kept.Received );
                // This keeps kept reachable until after Publish and the asserts.
                GC.KeepAlive( kept );
            }
        }

        [Fact]
        public void PublishWideReachesEveryLiveBus()
        {
            // These buses are not in using blocks; PublishWide takes no bus, and the asserts show
            // it reaches only the buses not yet disposed.
            var first = new MessageBus();
            var second = new MessageBus();
            var disposed = new MessageBus();
            var firstListener = new Listener();
            var secondListener = new Listener();
            var disposedListener = new Listener();
            first.AddListener( firstListener );
            second.AddListener( secondListener );
            disposed.AddListener( disposedListener );
            // This bus is disposed before the broadcast, so disposedListener must stay empty.
            disposed.Dispose();
            // A bus disposed by its own listener during the broadcast.
            var closing = new MessageBus();
            // This listener disposes its own bus while PublishWide is running. The broadcast must
            // still finish, and the listener still records "all".
            var closingListener = new Listener { OnConsume = () => closing.Dispose() };
            closing.AddListener( closingListener );

            MessageBus.PublishWide( new TextMessage { Text = "all" } );
            first.Dispose();
            second.Dispose();

            Assert.Equal( new[] { "all" }, firstListener.Received );
            Assert.Equal( new[] { "all" }, secondListener.Received );
            Assert.Empty( disposedListener.Received );
            Assert.Equal( new[] { "all" }, closingListener.Received );
        }

        [Fact]
        public void WindsorResolvesScopedBusAndSingletonFactory()
        {
            // AddMessageBus and AddTaskRunnerFactory return the container, so they chain, and the
            // using block disposes it at the end.
            using ( var container = new WindsorContainer().AddMessageBus().AddTaskRunnerFactory() )
            {
                MessageBus firstScopeBus;
                using ( container.BeginScope() )
                {
                    firstScopeBus = container.Resolve<MessageBus>();
                    // Within one scope the bus is the same instance; a second scope gets a
                    // different one.
                    Assert.Same( firstScopeBus, container.Resolve<MessageBus>() );
                }

                using ( container.BeginScope() )
                {
                    Assert.NotSame( firstScopeBus, container.Resolve<MessageBus>() );
                }

                var factory = container.Resolve<TaskRunnerFactory>();
                // The factory is resolved outside any scope and is the same instance both times.
                Assert.Same( factory, container.Resolve<TaskRunnerFactory>() );

                var ran = new ManualResetEventSlim();
                // With zero delay the action should fire at once. The 10-second Wait turns a
                // runner that never fires into a failed test instead of a hang.
                using ( var runner = factory.Create( new DelayedActionTaskInfo( TimeSpan.Zero, _ => ran.Set() ) ) )
                {
                    runner.RunIfNotRunning();
                    Assert.True( ran.Wait( TimeSpan.FromSeconds( 10 ) ) );
                }

                var repeated = new ManualResetEventSlim();
                using ( var runner = factory.Create( new RepeatActionTaskInfo( TimeSpan.Zero, _ => repeated.Set() ) ) )
                {
                    // The repeat runner is started with Start rather than RunIfNotRunning; its
                    // first run sets the event.
                    runner.Start();
                    Assert.True( repeated.Wait( TimeSpan.FromSeconds( 10 ) ) );
                }
            }
        }
    }
}
