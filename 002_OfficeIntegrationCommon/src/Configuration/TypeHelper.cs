/*
 * Reflection helpers that classify a Type as array, collection, enumerable, dictionary or simple
 * value, create an empty collection or dictionary for a declared type, and convert a value to a
 * target type. The Is... checks share IsOfTypeOrDescendant, which matches a type, or any interface
 * it implements, against a set of open generic and non-generic definitions. The Create methods
 * instantiate concrete types directly and map interfaces to List<> or Dictionary<,>.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;

namespace OfficeIntegration.Common.Configuration
{
    public static class TypeHelper
    {
        /// <summary>
        /// A concrete type needs a public parameterless constructor. An interface becomes a List of
        /// its first type argument, so IList&lt;int&gt; gives List&lt;int&gt;, and a non-generic
        /// interface such as IEnumerable gives List&lt;string&gt;. An abstract class throws
        /// ArgumentException whose message is only the parameter name.
        /// </summary>
        public static IEnumerable CreateCollection( Type collectionType )
        {
            // Interfaces report IsAbstract as true as well, so they never take this branch.
            if ( collectionType.IsAbstract == false )
            {
                return (IEnumerable)Activator.CreateInstance( collectionType );
            }
            else if ( collectionType.IsInterface )
            {
                Type itemType;

                if ( collectionType.IsGenericType )
                {
                    itemType = collectionType.GenericTypeArguments[ 0 ];
                }
                else
                {
                    itemType = typeof( string );
                }

                Type genericType = typeof( List<> ).MakeGenericType( itemType );
                return (IEnumerable)Activator.CreateInstance( genericType );
            }

            throw new ArgumentException( nameof( collectionType ) );
        }

        /// <summary>
        /// Follows the same scheme as CreateCollection: IDictionary&lt;string,int&gt; gives
        /// Dictionary&lt;string,int&gt;, and plain IDictionary gives
        /// Dictionary&lt;string,string&gt;.
        /// </summary>
        public static IDictionary CreateDictionary( Type dictionaryType )
        {
            if ( dictionaryType.IsAbstract == false )
            {
                return (IDictionary)Activator.CreateInstance( dictionaryType );
            }
            else if ( dictionaryType.IsInterface )
            {
                Type keyType;
                Type valueType;

                if ( dictionaryType.IsGenericType )
                {
                    keyType = dictionaryType.GenericTypeArguments[ 0 ];
                    valueType = dictionaryType.GenericTypeArguments[ 1 ];
                }
                else
                {
                    keyType = valueType = typeof( string );
                }

                Type genericType = typeof( Dictionary<,> ).MakeGenericType( keyType, valueType );
                return (IDictionary)Activator.CreateInstance( genericType );
            }

            throw new ArgumentException( nameof( dictionaryType ) );
        }
        
        public static bool IsArray( Type typeToExamine )
        {
            return typeToExamine.IsArray;
        }
        
        /// <summary>
        /// List&lt;int&gt; matches through its ICollection&lt;int&gt; interface, whose definition
        /// ICollection&lt;&gt; is in the set; an array matches through ICollection.
        /// </summary>
        public static bool IsCollection( Type typeToExamine )
        {
            var collectionTypeToCheck = new[]
            {
                typeof( IReadOnlyCollection<> ),
                typeof( ICollection<> ),
                typeof( ICollection )
            };

            return IsOfTypeOrDescendant( typeToExamine, collectionTypeToCheck ) != null;
        }

        /// <summary>
        /// String implements IEnumerable&lt;char&gt;, so it counts as enumerable here, although
        /// IsValue also returns true for it.
        /// </summary>
        public static bool IsEnumerable( Type typeToExamine )
        {
            var enumerableTypeToCheck = new[]
            {
                typeof( IEnumerable<> ),
                typeof( IEnumerable )
            };

            return IsOfTypeOrDescendant( typeToExamine, enumerableTypeToCheck ) != null;
        }

        public static bool IsDictionary( Type typeToExamine )
        {
            var dictionaryTypeToCheck = new[]
            {
                typeof( IDictionary<,> ),
                typeof( IDictionary ),
                typeof( IReadOnlyDictionary<,> )
            };

            return IsOfTypeOrDescendant( typeToExamine, dictionaryTypeToCheck ) != null;
        }

        /// <summary>
        /// Returns data unchanged only when its runtime type is exactly targetType. A subtype or
        /// any other value goes through targetType's TypeDescriptor converter; for example, the
        /// string "42" becomes the int 42.
        /// </summary>
        public static object ChangeType( object data, Type targetType )
        {
            if ( data?.GetType() == targetType )
            {
                return data;
            }
            
            return TypeDescriptor.GetConverter( targetType ).ConvertFrom( data );
        }

        /// <summary>
        /// Nullable types such as int? return false because they are neither primitive nor listed.
        /// Decimal, string and the struct types are named explicitly because IsPrimitive excludes
        /// them.
        /// </summary>
        public static bool IsValue( Type type )
        {
            return type.IsPrimitive ||
                   type.IsEnum ||
                   type == typeof( Guid ) ||
                   type == typeof( string ) ||
                   type == typeof( decimal ) ||
                   type == typeof( DateTime ) ||
                   type == typeof( TimeSpan );
        }

        /// <summary>
        /// Returns actual itself if it matches, otherwise the first implemented interface that
        /// matches, otherwise null. Only interfaces are searched, not base classes.
        /// </summary>
        private static Type IsOfTypeOrDescendant( Type actual, params Type[] expected )
        {
            if ( IsOfType( actual, expected ) )
            {
                return actual;
            }

            return actual.GetTypeInfo().ImplementedInterfaces.FirstOrDefault( type => IsOfType( type, expected ) );
        }

        private static bool IsOfType( Type examinedType, Type[] typeToCheckEquality )
        {
            // Closed generics are reduced to their definition, so IDictionary<string,int> compares
            // equal to IDictionary<,>.
            Type generic = examinedType.IsGenericType ? examinedType.GetGenericTypeDefinition() : examinedType;
            return typeToCheckEquality.Any( type => generic == type );
        }
    }
}
