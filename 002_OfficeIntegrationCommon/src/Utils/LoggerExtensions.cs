/*
 * Extension methods that write startup diagnostics to an NLog logger: assembly identity, command
 * line, detected Outlook installations, Windows version, and the current user with their admin
 * status. Each entry is written at Info level. OS details come from the registry, with a fallback
 * to Environment when that read fails.
 */
using System.IO;
using System.Reflection;
using NLog;
using OfficeIntegration.Common.Utils.Office;

namespace OfficeIntegration.Common.Utils
{
    public static class LoggerExtensions
    {
        public static void LogAssemblyInformation( this ILogger logger, Assembly assembly )
        {
            var version = assembly.GetName().Version;
            var assemblyLocation = assembly.Location;
            var fileNameWithoutExtension = Path.GetFileNameWithoutExtension( assemblyLocation );
            logger.Info( $"Assembly: {fileNameWithoutExtension} {version} located at {assemblyLocation}." );
        }

        public static void LogCommandLine( this ILogger logger )
        {
            logger.Info( "Command line: " + System.Environment.CommandLine + "." );
        }

        /// <summary>
        /// The first call triggers the one-time registry scan in OfficeUtils; later calls reuse its
        /// result.
        /// </summary>
        public static void LogOutlookVersions( this ILogger logger )
        {
            logger.Info( $"There are {OfficeUtils.OutlookInstallations.Length} Outlook instalations." );

            foreach ( var info in OfficeUtils.OutlookInstallations )
            {
                logger.Info( info );
            }
        }

        /// <summary>
        /// A missing CurrentVersion key makes OpenRegistryKey return null and the GetValue call
        /// throw, which also leads to the Environment fallback.
        /// </summary>
        public static void LogOsInformation( this ILogger logger )
        {
            try
            {
                LogOsVersionUsingRegistry( logger );
            }
            catch ( System.Exception ex )
            {
                logger.Warn( "Error reading OS information using registry. " + ex.Message + "." );
                LogOsVersionUsingEnvironment( logger );
            }
        }

        public static void LogUserInformation( this ILogger logger )
        {
            // IsRunAsAdministrator writes its own log lines before this one.
            string privilegeText = SecurityUtils.IsRunAsAdministrator() ? "has administrator privilege" : "has no administrator privilege";

            logger.Info( "User: " + System.Environment.UserDomainName + "\\" + System.Environment.UserName + " " + privilegeText + "." );
        }

        private static void LogOsVersionUsingEnvironment( ILogger logger )
        {
            // A non-64-bit system is labeled "86-bit".
            logger.Info(
                "OS Information: " + System.Environment.OSVersion.VersionString + " " + (System.Environment.Is64BitOperatingSystem ? "64" : "86") + "-bit." );
        }

        private static void LogOsVersionUsingRegistry( ILogger logger )
        {
            using ( var currentVersionKey = RegistryHelper.OpenRegistryKey( "HKEY_LOCAL_MACHINE\\SOFTWARE\\Microsoft\\Windows NT\\CurrentVersion", writable: false ) )
            {
                logger.Info( $"OS Information: {currentVersionKey.GetValue( "ProductName" )} {currentVersionKey.GetValue( "BuildLabEx" )}." );
            }
        }
    }
}
