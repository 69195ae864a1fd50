/*
 * These tests run WindowsRegistryObjectSerializer, the RegistryHelper key extensions and path
 * splitting, OfficeUtils installation lookup and FileVersionHelper against the real registry. Each
 * test instance works under its own GUID-named key in HKEY_CURRENT_USER\Software, which Dispose
 * deletes. Parallel test runs are disabled for the whole assembly. This keeps tests that write
 * HKEY_LOCAL_MACHINE or set the global LogManager.Configuration through LogTarget from
 * overlapping.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Microsoft.Win32;
using NLog;
using OfficeIntegration.Common.Configuration;
using OfficeIntegration.Common.Utils;
using OfficeIntegration.Common.Utils.Office;
using Xunit;

[assembly: CollectionBehavior( DisableTestParallelization = true )]

namespace OfficeIntegration.Common.Tests
{
    /// <summary>
    /// Settings covers scalar, DateTime, nested object, dictionary, list, array, interface-typed
    /// list and read-only dictionary properties, so one round trip checks each kind.
    /// </summary>
    public class Settings
    {
        public string Name { get; set; }
        public int Count { get; set; }
        public DateTime Created { get; set; }
        public Inner Inner { get; set; }
        public Dictionary<string, int> Limits { get; set; }
        public List<string> Tags { get; set; }
        public int[] Numbers { get; set; }
        public IList<Inner> Extra { get; set; }
        public IReadOnlyDictionary<string, Inner> Named { get; set; }
    }

    public class Inner
    {
        public bool Enabled { get; set; }
        public TimeSpan Interval { get; set; }
    }

    public class RegistryTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so each test gets its own key. The "N" format
        /// gives the GUID as 32 hex digits with no hyphens or braces.
        /// </summary>
        private readonly string keyName = "Software\\OfficeIntegrationTests_" + Guid.NewGuid().ToString( "N" );

        public void Dispose()
        {
            using ( var currentUser = RegistryKey.OpenBaseKey( RegistryHive.CurrentUser, RegistryView.Default ) )
            {
                // This runs even when a test never created the key; the helper test shows that
                // deleting a missing key does nothing.
                currentUser.SafeDeleteKey( keyName );
            }
        }

        [Fact]
        public void Serializer_RoundTripsNestedObjectWithDictionaryListAndArray()
        {
            var serializer = new WindowsRegistryObjectSerializer();
            // Extra holds twelve items with intervals of 0 to 11 seconds, and the assert below
            // compares them in order, so reading back must keep the list order.
            var saved = new Settings
            {
                Name = "main",
                Count = 7,
                Created = new DateTime( 2024, 5, 1, 10, 30, 15, 123, DateTimeKind.Utc ),
                Inner = new Inner { Enabled = true, Interval = TimeSpan.FromMinutes( 90 ) },
                Limits = new Dictionary<string, int> { { "a", 1 }, { "b", 2 } },
                Tags = new List<string> { "x", "y", "z" },
                Numbers = new[] { 4, 5, 6 },
                Extra = Enumerable.Range( 0, 12 ).Select( i => new Inner { Interval = TimeSpan.FromSeconds( i ) } ).ToList(),
                Named = new Dictionary<string, Inner> { { "n", new Inner { Enabled = true } } }
            };

            serializer.Serialize( RegistryHive.CurrentUser, keyName + "\\Settings", saved );
            var loaded = serializer.Deserialize<Settings>( RegistryHive.CurrentUser, keyName + "\\Settings" );

            Assert.Equal( "main", loaded.Name );
            Assert.Equal( 7, loaded.Count );
            // The stored value has milliseconds and Utc kind, and both must survive; Kind is
            // checked separately below.
            Assert.Equal( saved.Created, loaded.Created );
            Assert.Equal( DateTimeKind.Utc, loaded.Created.Kind );
            Assert.True( loaded.Inner.Enabled );
            Assert.Equal( TimeSpan.FromMinutes( 90 ), loaded.Inner.Interval );
            // Dictionary enumeration order is not fixed, so both sides are sorted by key before
            // comparing.
            Assert.Equal( saved.Limits.OrderBy( p => p.Key ), loaded.Limits.OrderBy( p => p.Key ) );
            Assert.Equal( saved.Tags, loaded.Tags );
            Assert.Equal( saved.Numbers, loaded.Numbers );
            Assert.Equal( saved.Extra.Select( inner => inner.Interval ), loaded.Extra.Select( inner => inner.Interval ) );
            Assert.True( loaded.Named[ "n" ].Enabled );

            // Saving again with fewer entries leaves none of the removed ones behind.
            saved.Limits.Remove( "b" );
            // This removes "z" from Tags and the last Extra item, leaving 11. The second save must
            // remove the extra entries the first save wrote.
            saved.Tags.RemoveAt( 2 );
            saved.Extra.RemoveAt( 11 );
            serializer.Serialize( RegistryHive.CurrentUser, keyName + "\\Settings", saved );
            loaded = serializer.Deserialize<Settings>( RegistryHive.CurrentUser, keyName + "\\Settings" );

            // Only "a" remains, so the entry saved earlier for "b" must be gone from the registry.
            Assert.Equal( new[] { "a" }, loaded.Limits.Keys );
            Assert.Equal( saved.Tags, loaded.Tags );
            Assert.Equal( 11, loaded.Extra.Count );
        }

        [Fact]
        public void Serializer_TakesDefaultsWhereRegistryHoldsNothing()
        {
            var serializer = new WindowsRegistryObjectSerializer();
            var defaults = new Settings { Name = "fallback", Count = 3 };

            // When the key does not exist, the defaults instance itself is returned, as
            // Assert.Same checks, not a copy.
            Assert.Same( defaults, serializer.Deserialize( RegistryHive.CurrentUser, keyName + "\\Missing\\Settings", defaults ) );

            // A null value is not written, so that one property falls back to the default.
            serializer.Serialize( RegistryHive.CurrentUser, keyName + "\\Settings", new Settings { Name = null, Count = 9 } );
            // Name was null and so not written, and it comes back as "fallback" from defaults.
            // Count was written as 9 and comes from the registry.
            var loaded = serializer.Deserialize( RegistryHive.CurrentUser, keyName + "\\Settings", defaults );

            Assert.Equal( "fallback", loaded.Name );
            Assert.Equal( 9, loaded.Count );
            // A path of only white space is rejected with ArgumentException.
            Assert.Throws<ArgumentException>( () => serializer.Serialize( RegistryHive.CurrentUser, " ", defaults ) );
        }

        [Fact]
        public void RegistryHelper_CreatesFindsOpensAndDeletesKeys()
        {
            using ( var currentUser = RegistryKey.OpenBaseKey( RegistryHive.CurrentUser, RegistryView.Default ) )
            {
                Assert.False( currentUser.IsKeyExists( keyName ) );

                // The key is created here, and the returned handle is used to write one string
                // value and then closed.
                using ( var created = currentUser.OpenOrCreate( keyName ) )
                {
                    created.SetValue( "Value", "stored" );
                }

                Assert.True( currentUser.IsKeyExists( keyName ) );

                // OpenRegistryKey takes a full path that begins with the hive name instead of an
                // opened base key.
                using ( var opened = RegistryHelper.OpenRegistryKey( "HKEY_CURRENT_USER\\" + keyName, writable: false ) )
                {
                    Assert.Equal( "stored", opened.GetValue( "Value" ) );
                }

                // A missing subkey gives null rather than an exception.
                Assert.Null( RegistryHelper.OpenRegistryKey( "HKEY_CURRENT_USER\\" + keyName + "\\Absent", writable: false ) );

                currentUser.SafeDeleteKey( keyName );
                Assert.False( currentUser.IsKeyExists( keyName ) );
                // Deleting a missing key does nothing.
                currentUser.SafeDeleteKey( keyName );
            }
        }

        [Fact]
        public void RegistryHelper_SplitsPaths()
        {
            // Paths split at the last backslash: "A\B\C" has parent "A\B" and name "C". A path
            // without a backslash has a null parent and is its own name.
            Assert.Equal( "A\\B", RegistryHelper.GetParentRegistryKeyPath( "A\\B\\C" ) );
            Assert.Null( RegistryHelper.GetParentRegistryKeyPath( "A" ) );
            Assert.Equal( "C", RegistryHelper.GetRegistryKeyName( "A\\B\\C" ) );
            Assert.Equal( "A", RegistryHelper.GetRegistryKeyName( "A" ) );
            Assert.Throws<ArgumentNullException>( () => RegistryHelper.GetRegistryKeyName( null ) );
        }

        [Fact]
        public void OfficeUtils_FindsOutlookFromInstallRootWithFileVersion()
        {
            // This test writes under HKEY_LOCAL_MACHINE, so it needs the rights to create keys
            // there.
            const string outlookKey = "SOFTWARE\\Microsoft\\Office\\16.0\\Outlook";
            var installationPath = Path.Combine( Path.GetTempPath(), "OutlookTest_" + Guid.NewGuid().ToString( "N" ) );
            // NLog's own assembly file is copied as Outlook.exe so the fake install holds a file
            // with a real, non-zero file version.
            var source = typeof( LogManager ).Assembly.Location;
            Directory.CreateDirectory( installationPath );
            File.Copy( source, Path.Combine( installationPath, "Outlook.exe" ) );

            using ( var localMachine = RegistryKey.OpenBaseKey( RegistryHive.LocalMachine, RegistryView.Default ) )
            {
                try
                {
                    using ( var installRoot = localMachine.CreateSubKey( outlookKey + "\\InstallRoot" ) )
                    {
                        installRoot.SetValue( "Path", installationPath );
                    }

                    // First throws if no installation has this exact path, which fails the test.
                    var found = OfficeUtils.OutlookInstallations.First( info => info.InstallationPath == installationPath );

                    // The expected VersionString is the key segment above InstallRoot, and
                    // FileVersion must match the copied file's version.
                    Assert.Equal( "16.0", found.VersionString );
                    Assert.Equal( new Version( FileVersionInfo.GetVersionInfo( source ).FileVersion ), found.FileVersion );
                    Assert.NotEqual( new Version( 0, 0, 0, 0 ), found.FileVersion );

                    var lines = LogTarget.Capture( logger => logger.LogOutlookVersions() );
                    Assert.Contains( lines, line => line.StartsWith( "There are " ) );
                    Assert.Contains( lines, line => line.Contains( installationPath ) );
                }
                finally
                {
                    // This runs in finally, so the key and the temporary folder are removed even
                    // when an assertion fails.
                    localMachine.SafeDeleteKey( outlookKey );
                    Directory.Delete( installationPath, true );
                }
            }
        }

        [Fact]
        public void FileVersionHelper_GivesZeroForMissingFile()
        {
            Assert.Equal( new Version( 0, 0, 0, 0 ), FileVersionHelper.GetFileVersion( "/nonexistent/Outlook.exe" ) );
        }
    }
}
