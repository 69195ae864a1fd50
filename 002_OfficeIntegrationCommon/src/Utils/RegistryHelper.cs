/*
 * Registry helpers. OpenRegistryKey turns a full path that starts with a hive name into an open
 * key, always through the 64-bit view, and two string functions split such paths at their last
 * backslash. Extension methods on RegistryKey open or create a writable subkey, test whether a
 * subkey exists, and delete a subkey tree only when it is present, logging each step at Info
 * level.
 */
using System;
using Hosting.Internal.Utils;
using Microsoft.Win32;
using NLog;

namespace OfficeIntegration.Common.Utils
{
    public static class RegistryHelper
    {
        public static RegistryKey OpenRegistryKey( string path, bool writable )
        {
            Guard.NotNull( path, nameof( path ) );

            // Splits only at the first backslash, so "HKEY_LOCAL_MACHINE\SOFTWARE\A\B" gives the
            // hive name and "SOFTWARE\A\B".
            var pathParts = path.Split( new[] { '\\' }, 2 );
            RegistryKey rootKey = null;

            switch ( pathParts[ 0 ] )
            {
                case "HKEY_CURRENT_USER":
                    rootKey = RegistryKey.OpenBaseKey( RegistryHive.CurrentUser, RegistryView.Registry64 );
                    break;
                case "HKEY_CLASSES_ROOT":
                    rootKey = RegistryKey.OpenBaseKey( RegistryHive.ClassesRoot, RegistryView.Registry64 );
                    break;
                case "HKEY_LOCAL_MACHINE":
                    rootKey = RegistryKey.OpenBaseKey( RegistryHive.LocalMachine, RegistryView.Registry64 );
                    break;
            }

            // A bare hive name returns the root key itself, which the caller then owns and must
            // dispose.
            if ( pathParts.Length == 1 )
            {
                return rootKey;
            }

            // The root is disposed after the subkey is opened; the returned subkey, or null if it
            // doesn't exist, has its own handle.
            using ( rootKey )
            {
                return rootKey.OpenSubKey( pathParts[ 1 ], writable );
            }
        }

        public static string GetParentRegistryKeyPath( string path )
        {
            Guard.NotNull( path, nameof( path ) );

            // "A\B\C" gives parent "A\B"; "A" has no backslash and so no parent, which gives null.
            int lastSplitterIndex = path.LastIndexOf( '\\' );

            if ( lastSplitterIndex < 0 )
            {
                return null;
            }

            return path.Substring( 0, lastSplitterIndex );
        }

        public static string GetRegistryKeyName( string path )
        {
            Guard.NotNull( path, nameof( path ) );

            // "A\B\C" gives "C"; a path with no backslash is returned whole.
            int lastSplitterIndex = path.LastIndexOf( '\\' );

            if ( lastSplitterIndex < 0 )
            {
                return path;
            }

            return path.Substring( lastSplitterIndex + 1 );
        }

        public static RegistryKey OpenOrCreate( this RegistryKey key, string subKey )
        {
            Guard.NotNull( key, nameof( key ) );
            Guard.NotNull( subKey, nameof( subKey ) );

            // Opened writable so the caller can change the key whether it was found or created;
            // CreateSubKey also creates any missing intermediate keys.
            var childKey = key.OpenSubKey( subKey, writable: true );

            if ( childKey == null )
            {
                logger.Info( $"Creating key {subKey} under {key}." );
                childKey = key.CreateSubKey( subKey );
            }

            return childKey;
        }

        public static void SafeDeleteKey( this RegistryKey key, string subKeyName )
        {
            Guard.NotNull( key, nameof( key ) );
            Guard.NotNull( subKeyName, nameof( subKeyName ) );

            logger.Info( $"Deleting registry key {subKeyName} from {key}." );

            // Checking first makes a missing key a no-op; the delete still throws if the key
            // disappears between the check and the call.
            if ( IsKeyExists( key, subKeyName ) )
            {
                key.DeleteSubKeyTree( subKeyName, throwOnMissingSubKey: true );
                logger.Info( $"Registry key {subKeyName} deleted from {key}." );
            }
        }

        public static bool IsKeyExists( this RegistryKey key, string subKeyName )
        {
            Guard.NotNull( key, nameof( key ) );
            Guard.NotNull( subKeyName, nameof( subKeyName ) );

            logger.Info( $"Examining {subKeyName} exists at {key}." );

            using ( var existingKey = key.OpenSubKey( subKeyName ) )
            {
                bool exists = existingKey != null;

                logger.Info( $"Registry key {subKeyName} {(exists ? "exists" : "not exists")} at {key}" );
                return exists;
            }
        }

        private static readonly ILogger logger = LogManager.GetCurrentClassLogger();
    }
}
