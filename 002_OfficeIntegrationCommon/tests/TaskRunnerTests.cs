/*
 * These tests cover RetryPolicy, DelayedActionTaskRunner and RepeatActionTaskRunner. The retry
 * tests use three attempts with a 1 ms pause. The delayed-runner tests wait with fixed sleeps well
 * beyond the delay. The repeat-runner tests poll with SpinWait.SpinUntil under 10-second limits,
 * so timing differences do not cause spurious failures.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using OfficeIntegration.Common.Retries;
using OfficeIntegration.Common.TaskRunner;
using Xunit;

namespace OfficeIntegration.Common.Tests
{
    public class TaskRunnerTests
    {
        [Fact]
        public async Task Retry_SucceedsAfterFailuresAndPassesContext()
        {
            // The 3 counts total calls, not retries; Retry_GivesUpAfterItsAttempts expects exactly
            // three calls.
            var policy = new RetryPolicy<InvalidOperationException>( 3, TimeSpan.FromMilliseconds( 1 ) );
            var calls = 0;
            var errors = "";

            // Calls 1 and 2 throw "fail1" and "fail2", and call 3 returns "done". The handler
            // receives the exception and the "ctx:" context, so errors becomes
            // "ctx:fail1;ctx:fail2;", with nothing added for the success.
            var result = await policy.ExecuteWithRetry(
                () => ++calls < 3 ? throw new InvalidOperationException( "fail" + calls ) : Task.FromResult( "done" ),
                ( ex, context ) => errors += context + ex.Message + ";",
                "ctx:" );

            Assert.Equal( "done", result );
            Assert.Equal( 3, calls );
            Assert.Equal( "ctx:fail1;ctx:fail2;", errors );
        }

        [Fact]
        public async Task Retry_GivesUpAfterItsAttempts()
        {
            var policy = new RetryPolicy<InvalidOperationException>( 3, TimeSpan.FromMilliseconds( 1 ) );
            var calls = 0;

            // A null handler is accepted; after the third failure the exception reaches the
            // caller.
            await Assert.ThrowsAsync<InvalidOperationException>( () =>
                policy.ExecuteWithRetry<int>( () => { calls++; throw new InvalidOperationException(); }, null ) );

            Assert.Equal( 3, calls );
        }

        [Fact]
        public async Task Retry_LetsOtherExceptionsThrough()
        {
            var policy = new RetryPolicy<InvalidOperationException>( 3, TimeSpan.FromMilliseconds( 1 ) );
            var calls = 0;
            var errors = 0;

            // ArgumentException is not the policy's exception type, so it passes through after one
            // call without the handler running.
            await Assert.ThrowsAsync<ArgumentException>( () =>
                policy.ExecuteWithRetry<int>( () => { calls++; throw new ArgumentException(); }, _ => errors++ ) );

            Assert.Equal( 1, calls );
            Assert.Equal( 0, errors );
        }

        [Fact]
        public void Delayed_RunsOnceForTwoRequestsAndAgainAfterwards()
        {
            var runs = 0;
            using ( var runner = new DelayedActionTaskRunner( new DelayedActionTaskInfo( TimeSpan.FromMilliseconds( 200 ), _ => Interlocked.Increment( ref runs ) ) ) )
            {
                // Two requests inside the 200 ms delay make a single run. A third request after
                // that run finishes starts another run.
                runner.RunIfNotRunning();
                runner.RunIfNotRunning();
                // The 1000 ms sleep leaves a wide margin over the 200 ms delay before runs is
                // checked.
                Thread.Sleep( 1000 );
                Assert.Equal( 1, runs );

                runner.RunIfNotRunning();
                Thread.Sleep( 1000 );
                Assert.Equal( 2, runs );
            }
        }

        [Fact]
        public void Delayed_DoesNotRunWhenCancelledAndRefusesAfterDispose()
        {
            var runs = 0;
            var runner = new DelayedActionTaskRunner( new DelayedActionTaskInfo( TimeSpan.FromMilliseconds( 300 ), _ => Interlocked.Increment( ref runs ) ) );

            runner.RunIfNotRunning();
            // Cancel comes before the 300 ms delay ends, and the 800 ms sleep shows the action
            // never ran.
            runner.Cancel();
            Thread.Sleep( 800 );
            runner.Dispose();

            Assert.Equal( 0, runs );
            // After Dispose the runner refuses new requests with ObjectDisposedException.
            Assert.Throws<ObjectDisposedException>( () => runner.RunIfNotRunning() );
        }

        [Fact]
        public void Repeat_RunsUntilStoppedAndCanStartAgain()
        {
            var runs = 0;
            var runner = new RepeatActionTaskRunner( new RepeatActionTaskInfo( TimeSpan.FromMilliseconds( 20 ), _ => Interlocked.Increment( ref runs ) ) );

            // A new runner starts in the Stopped state.
            Assert.Equal( TaskRunningState.Stopped, runner.State );
            runner.Start();
            Assert.True( SpinWait.SpinUntil( () => runs >= 3, TimeSpan.FromSeconds( 10 ) ) );

            runner.Stop();
            // Stop need not take effect at once, so the state is polled until it reads Stopped.
            Assert.True( SpinWait.SpinUntil( () => runner.State == TaskRunningState.Stopped, TimeSpan.FromSeconds( 10 ) ) );
            var stoppedAt = runs;
            // In 200 ms, about ten 20 ms intervals, no run may occur while stopped.
            Thread.Sleep( 200 );
            Assert.Equal( stoppedAt, runs );

            runner.Start();
            Assert.True( SpinWait.SpinUntil( () => runs > stoppedAt, TimeSpan.FromSeconds( 10 ) ) );

            runner.Dispose();
            // Start after Dispose throws ObjectDisposedException.
            Assert.Throws<ObjectDisposedException>( () => runner.Start() );
        }

        [Fact]
        public void Repeat_DisposeWaitsForTheRunningAction()
        {
            var runs = 0;
            var finished = false;
            var second = new ManualResetEventSlim();
            var runner = new RepeatActionTaskRunner( new RepeatActionTaskInfo( TimeSpan.FromMilliseconds( 20 ), _ =>
            {
                // The second run sets the event and then sleeps 300 ms, so Dispose below is called
                // while an action is in progress.
                if ( Interlocked.Increment( ref runs ) == 2 )
                {
                    second.Set();
                    Thread.Sleep( 300 );
                    finished = true;
                }
            } ) );

            runner.Start();
            Assert.True( second.Wait( TimeSpan.FromSeconds( 10 ) ) );
            runner.Dispose();

            // finished is true right after Dispose returns, so Dispose waited for the action. runs
            // of 2 shows no third run began.
            Assert.True( finished );
            Assert.Equal( 2, runs );
        }
    }
}
