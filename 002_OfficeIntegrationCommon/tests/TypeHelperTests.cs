/*
 * These tests check how TypeHelper classifies types, which concrete type it builds for a requested
 * collection or dictionary type, and how ChangeType converts values.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using OfficeIntegration.Common.Configuration;
using Xunit;

namespace OfficeIntegration.Common.Tests
{
    public class TypeHelperTests
    {
        [Fact]
        public void ClassifiesTypes()
        {
            // DateTime and an enum count as values; Version, a class, does not.
            Assert.True( TypeHelper.IsValue( typeof( DateTime ) ) );
            Assert.True( TypeHelper.IsValue( typeof( DayOfWeek ) ) );
            Assert.False( TypeHelper.IsValue( typeof( Version ) ) );
            Assert.True( TypeHelper.IsArray( typeof( int[] ) ) );
            Assert.True( TypeHelper.IsCollection( typeof( List<int> ) ) );
            Assert.True( TypeHelper.IsCollection( typeof( IReadOnlyCollection<int> ) ) );
            // IEnumerable<int> is enumerable but not a collection, while IReadOnlyCollection<int>
            // is a collection.
            Assert.False( TypeHelper.IsCollection( typeof( IEnumerable<int> ) ) );
            Assert.True( TypeHelper.IsEnumerable( typeof( IEnumerable<int> ) ) );
            Assert.True( TypeHelper.IsDictionary( typeof( SortedDictionary<string, int> ) ) );
            Assert.False( TypeHelper.IsDictionary( typeof( List<int> ) ) );
        }

        [Fact]
        public void CreatesCollectionsAndDictionaries()
        {
            Assert.IsType<Collection<int>>( TypeHelper.CreateCollection( typeof( Collection<int> ) ) );
            // Interface types get concrete defaults: IList<int> gives List<int>, and non-generic
            // ICollection gives List<string>. Concrete types are built as themselves.
            Assert.IsType<List<int>>( TypeHelper.CreateCollection( typeof( IList<int> ) ) );
            Assert.IsType<List<string>>( TypeHelper.CreateCollection( typeof( ICollection ) ) );
            Assert.IsType<HashSet<int>>( TypeHelper.CreateCollection( typeof( HashSet<int> ) ) );
            // ReadOnlyCollectionBase and DictionaryBase, both abstract, are rejected with
            // ArgumentException.
            Assert.Throws<ArgumentException>( () => TypeHelper.CreateCollection( typeof( ReadOnlyCollectionBase ) ) );

            Assert.IsType<SortedList<int, bool>>( TypeHelper.CreateDictionary( typeof( SortedList<int, bool> ) ) );
            Assert.IsType<Dictionary<int, bool>>( TypeHelper.CreateDictionary( typeof( IDictionary<int, bool> ) ) );
            // Non-generic IDictionary gives Dictionary<string, string>.
            Assert.IsType<Dictionary<string, string>>( TypeHelper.CreateDictionary( typeof( IDictionary ) ) );
            Assert.Throws<ArgumentException>( () => TypeHelper.CreateDictionary( typeof( DictionaryBase ) ) );
        }

        [Fact]
        public void ChangeTypeConvertsThroughTypeConverter()
        {
            var same = new Version( 1, 2 );

            // A value already of the target type comes back as the same instance.
            Assert.Same( same, TypeHelper.ChangeType( same, typeof( Version ) ) );
            Assert.Equal( 42, TypeHelper.ChangeType( "42", typeof( int ) ) );
            Assert.Equal( DayOfWeek.Friday, TypeHelper.ChangeType( "Friday", typeof( DayOfWeek ) ) );
            // Text that cannot be parsed throws; the test does not fix which exception type.
            Assert.ThrowsAny<Exception>( () => TypeHelper.ChangeType( "not a number", typeof( int ) ) );
        }
    }
}
