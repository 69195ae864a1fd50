using System;
using System.Diagnostics;
using System.IO;
using NLog;

namespace OfficeIntegration.Common.Utils
{
    public static class FileVersionHelper
    {
        /// <summary>
        /// A missing file, an absent version resource, or a version string that is not two to four
        /// numbers all yield 0.0.0.0.
        /// </summary>
        public static Version GetFileVersion( string path )
        {
            logger.Debug( "Reading file version at " + path + "." );
            var version = new Version( 0, 0, 0, 0 );

            try
            {
                var fileInfo = FileVersionInfo.GetVersionInfo( path );
                version = new Version( fileInfo.FileVersion );
            }
            catch ( Exception ex )
            {
                logger.Debug( ex, "Failed to read file version at " + path );
            }

            logger.Debug( $"File version at {path} is {version}." );
            return version;
        }

        private static readonly ILogger logger = LogManager.GetCurrentClassLogger();
    }
}
