/*
 * NotNull throws ArgumentNullException for null. NotNullOrWhiteSpace adds an ArgumentException for
 * empty or white-space text.
 */
using System;

namespace Hosting.Internal.Utils
{
    /// <summary>
    /// Argument checks that throw the usual argument exceptions.
    /// </summary>
    public static class Guard
    {
        public static void NotNull( object value, string name )
        {
            if ( value == null )
            {
                throw new ArgumentNullException( name );
            }
        }

        public static void NotNullOrWhiteSpace( string value, string name )
        {
            // This check runs first, so a null string gets ArgumentNullException rather than the
            // ArgumentException below.
            NotNull( value, name );

            if ( string.IsNullOrWhiteSpace( value ) )
            {
                throw new ArgumentException( "The value cannot be empty or white space.", name );
            }
        }
    }
}
