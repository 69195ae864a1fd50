/*
 * LogTarget points the global NLog configuration at a memory target, runs an action and returns
 * the message lines written. UtilsTests uses it to check the logger extension lines, then checks
 * SecurityUtils process launching and TcpHelper port selection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using NLog;
using NLog.Config;
using NLog.Targets;
using OfficeIntegration.Common.Utils;
using Xunit;

namespace OfficeIntegration.Common.Tests
{
    internal static class LogTarget
    {
        /// <summary>
        /// Runs the action on a logger whose lines go to an NLog memory target, and returns them.
        /// </summary>
        public static IList<string> Capture( Action<ILogger> action )
        {
            var target = new MemoryTarget { Layout = "${message}" };
            var configuration = new LoggingConfiguration();
            // The rule covers all levels, so no line is filtered out.
            configuration.AddRuleForAllLevels( target );
            LogManager.Configuration = configuration;

            try
            {
                action( LogManager.GetLogger( "test" ) );
                // Flush runs before reading Logs, so every line written by the action is included.
                LogManager.Flush();
                return target.Logs.ToList();
            }
            finally
            {
                // The configuration is reset in finally, so later loggers do not write into this
                // target even if the action throws.
                LogManager.Configuration = null;
            }
        }
    }

    public class UtilsTests
    {
        [Fact]
        public void LoggerExtensions_WriteOsUserAssemblyAndCommandLine()
        {
            var lines = LogTarget.Capture( logger =>
            {
                logger.LogOsInformation();
                logger.LogUserInformation();
                logger.LogAssemblyInformation( typeof( SecurityUtils ).Assembly );
                logger.LogCommandLine();
            } );

            // The OS line must end in "-bit.".
            Assert.Contains( lines, line => line.StartsWith( "OS Information: " ) && line.EndsWith( "-bit." ) );
            var userLine = Assert.Single( lines, line => line.StartsWith( "User: " ) );
            Assert.Contains( Environment.UserDomainName + "\\" + Environment.UserName, userLine );
            // The expected ending depends on the current process's actual administrator status.
            Assert.EndsWith( SecurityUtils.IsRunAsAdministrator() ? " has administrator privilege." : " has no administrator privilege.", userLine );
            Assert.Contains( lines, line => line.StartsWith( "Assembly: OfficeIntegration.Common " ) );
            Assert.Contains( lines, line => line.StartsWith( "Command line: " ) );
        }

        [Fact]
        public void SecurityUtils_RunAsAdministratorReturnsExitCode()
        {
            // The exit code of the started process is returned; the shell exits with 3.
            Assert.Equal( 3, SecurityUtils.RunAsAdministrator( "/bin/sh", "-c \"exit 3\"" ) );
            Assert.Throws<ArgumentNullException>( () => SecurityUtils.RunAsAdministrator( null, "" ) );
        }

        [Fact]
        public void TcpHelper_GivesPortThatCanBeBound()
        {
            var port = TcpHelper.GetRandomUnusedPort();
            // Binding the port on loopback and releasing it shows the port was free at that
            // moment; it must also lie between 1 and 65535.
            var listener = new TcpListener( IPAddress.Loopback, port );

            listener.Start();
            listener.Stop();
            Assert.InRange( port, 1, 65535 );
        }
    }
}
