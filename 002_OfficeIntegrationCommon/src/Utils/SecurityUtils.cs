/*
 * Checks whether the current process runs with Administrators membership, and launches a program
 * elevated, waiting for it to finish.
 */
using System.Diagnostics;
using System.IO;
using System.Security.Principal;
using Hosting.Internal.Utils;
using NLog;

namespace OfficeIntegration.Common.Utils
{
    public static class SecurityUtils
    {
        public static bool IsRunAsAdministrator()
        {
            logger.Info( "Checking that user has admin rights." );
            var principal = new WindowsPrincipal( WindowsIdentity.GetCurrent() );
            // Under UAC, a non-elevated process run by an admin user has a filtered token, so this
            // returns false until the process is elevated.
            var isAdmin = principal.IsInRole( WindowsBuiltInRole.Administrator );
            logger.Info( "The user " + (isAdmin ? "has" : "doesn't have") + " admin rights." );
            return isAdmin;
        }

        public static int RunAsAdministrator( string exeFile, string arguments )
        {
            Guard.NotNull( exeFile, nameof( exeFile ) );

            logger.Info( "Running " + Path.GetFileName( exeFile ) + " with " + arguments + " arguments as administrator." );

            var startInfo = new ProcessStartInfo();
            startInfo.FileName = exeFile;
            startInfo.Arguments = arguments;
            // The runas verb asks Windows to start the program elevated, which shows a consent
            // prompt.
            startInfo.Verb = "runas";

            using ( var process = new Process() )
            {
                process.StartInfo = startInfo;
                process.Start();
                // Blocks the caller until the launched program exits, then returns its exit code.
                process.WaitForExit();

                logger.Info( $"The {Path.GetFileName( exeFile )} application finished with {process.ExitCode} exit code." );
                return process.ExitCode;
            }
        }

        private static ILogger logger = LogManager.GetCurrentClassLogger();
    }
}
