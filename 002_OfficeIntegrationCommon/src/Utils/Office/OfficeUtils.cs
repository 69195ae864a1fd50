/*
 * Finds installed Outlook versions by reading each supported Office version's InstallRoot key in
 * both the 32-bit and 64-bit registry views of HKLM. Each key with a non-empty Path value yields
 * an OutlookInstallationInfo whose bitness comes from the view and whose file version is read from
 * Outlook.exe in that folder. The scan runs once, on first access to OutlookInstallations, and the
 * resulting array is reused after that.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Microsoft.Win32;
using NLog;

namespace OfficeIntegration.Common.Utils.Office
{
    public static class OfficeUtils
    {
        public static OutlookInstallationInfo[] OutlookInstallations => outlookInstallations.Value;

        private static IEnumerable<OutlookInstallationInfo> FindOutlookInstallations()
        {
            // Results list every 32-bit find first, then the 64-bit ones, each in the order of
            // supportedOfficeVersions.
            var registryViews = new[] { RegistryView.Registry32, RegistryView.Registry64 };

            foreach ( var registryView in registryViews )
            {
                using ( var localMachine = RegistryKey.OpenBaseKey( RegistryHive.LocalMachine, registryView ) )
                {
                    foreach ( var version in supportedOfficeVersions )
                    {
                        string subKeyPath = string.Format( officeInstallRootRegistryPathTemplate, version );

                        using ( var resultKey = localMachine.OpenSubKey( subKeyPath ) )
                        {
                            if ( resultKey != null )
                            {
                                // The second argument is a default value, not a kind. When Path is
                                // absent, that default is not a string, so the as-cast yields null
                                // and the version is skipped; a non-string Path value is skipped
                                // the same way.
                                var path = resultKey.GetValue( "Path", RegistryValueKind.String ) as string;

                                if ( !string.IsNullOrEmpty( path ) )
                                {
                                    yield return BuildOutlookInstallationInfo( path, version, registryView );
                                }
                            }
                        }
                    }
                }
            }
        }

        private static OutlookInstallationInfo BuildOutlookInstallationInfo( string installationPath, string versionString, RegistryView registryView )
        {
            var exePath = Path.Combine( installationPath, "Outlook.exe" );
            var fileVersion = FileVersionHelper.GetFileVersion( exePath );
            return new OutlookInstallationInfo(
                installationPath,
                registryView == RegistryView.Registry32 ? OfficeInstallationKind.X86 : OfficeInstallationKind.X64,
                versionString,
                fileVersion );
        }

        private static readonly ILogger logger = LogManager.GetCurrentClassLogger();
        private static readonly string officeInstallRootRegistryPathTemplate = @"SOFTWARE\Microsoft\Office\{0}\Outlook\InstallRoot";
        private static readonly string[] supportedOfficeVersions = new[]
        {
            "15.0",
            "16.0",
            "19.0"
        };

        /// <summary>
        /// Lazy runs the scan on one thread only; if the scan throws, the same exception is
        /// rethrown on every later access.
        /// </summary>
        private static readonly Lazy<OutlookInstallationInfo[]> outlookInstallations = new Lazy<OutlookInstallationInfo[]>( () => FindOutlookInstallations().ToArray() );
    }
}
