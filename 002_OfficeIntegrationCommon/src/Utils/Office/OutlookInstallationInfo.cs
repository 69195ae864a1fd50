/*
 * Immutable description of one Outlook installation found by OfficeUtils: its folder, its bitness,
 * the Office version key it came from, and the file version of Outlook.exe.
 */
using System;

namespace OfficeIntegration.Common.Utils.Office
{
    public class OutlookInstallationInfo
    {
        public OutlookInstallationInfo( string installationPath, OfficeInstallationKind installationKind, string versionString, Version fileVersion )
        {
            InstallationPath = installationPath;
            InstallationKind = installationKind;
            VersionString = versionString;
            FileVersion = fileVersion;
        }

        public string VersionString { get; }
        public Version FileVersion { get; }
        public OfficeInstallationKind InstallationKind { get; }
        public string InstallationPath { get; }

        public override string ToString()
        {
            return $"Outlook {InstallationKind} {VersionString} ({FileVersion}) installed at {InstallationPath}";
        }
    }
}
