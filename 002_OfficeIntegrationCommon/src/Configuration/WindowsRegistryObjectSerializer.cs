namespace OfficeIntegration.Common.Configuration
{
    using System;
    using System.Collections;
    using System.Globalization;
    using System.Linq;
    using System.Reflection;

    using Hosting.Internal.Utils;

    using Microsoft.Win32;

    /// <summary>
    /// Allows easier loading/saving of objects into the registry
    /// </summary>
    public class WindowsRegistryObjectSerializer
    {
        #region Public members

        /// <summary>
        /// Deserializes an object from the registry, at the given path
        /// </summary>
        /// <typeparam name="T">The type of the object being deserialized</typeparam>
        /// <param name="sourceRegistryHive">The base registry hive</param>
        /// <param name="path">
        /// The path where to load from, in the following forms:
        ///     - SOFTWARE\Microsoft , - load the whole object hierarchy from starting from this key
        ///     - SOFTWARE\Microsoft\Path\Constant, - load the value of the constant as a child of this property
        /// </param>
        /// <returns>The loaded object</returns>
        public T Deserialize<T>(RegistryHive sourceRegistryHive, string path)
        {
            return this.Deserialize<T>(sourceRegistryHive, path, default(T));
        }

        /// <summary>
        /// Deserializes an object from the registry, at the given path. If the values are not found, the deserializaiton will return the defaultValue instead.
        /// This method is useful if the registry values were not initialized before.
        /// </summary>
        /// <typeparam name="T">The type of the object being deserialized</typeparam>
        /// <param name="sourceRegistryHive">The base registry hive</param>
        /// <param name="path">
        /// The path where to load from, in the following forms:
        ///     - SOFTWARE\Microsoft , - load the whole object hierarchy from starting from this key
        ///     - SOFTWARE\Microsoft\Path\Constant, - load the value of the constant as a child of this property
        /// </param>
        /// <param name="defaultValue">A default value to take, if the registry values are not found</param>
        /// <returns>The loaded object</returns>
        public T Deserialize<T>(RegistryHive sourceRegistryHive, string path, T defaultValue)
        {
            Guard.NotNullOrWhiteSpace(path, nameof(path));


            using (var itemKey = RegistryKey.OpenBaseKey(sourceRegistryHive, RegistryView.Default))
            {
                // if we have a value name, load it from its parent key
                var valueNamePos = path.LastIndexOf('\\');
                // A position of 0 means the path starts with a backslash, so it is treated as a
                // single key name on the hive rather than being split into key and value name.
                if (valueNamePos > 0)
                {
                    var valueName = path.Substring(valueNamePos + 1);
                    var registryPath = path.Substring(0, valueNamePos);

                    // The parent key is opened read-only; if it does not exist, OpenSubKey returns
                    // null and LoadObject falls back to the default value.
                    using (var registryKey = itemKey.OpenSubKey(registryPath))
                    {
                        return (T)this.LoadObject(registryKey, valueName, typeof(T), defaultValue);
                    }
                }

                return (T)this.LoadObject(itemKey, path, typeof(T), defaultValue);
            }
        }

        /// <summary>
        /// Serializes an object to the registry
        /// </summary>
        /// <param name="targetRegistryHive">The base registry</param>
        /// <param name="path">The path where to save it</param>
        /// <param name="data">The data to save</param>
        public void Serialize(RegistryHive targetRegistryHive, string path, object data)
        {
            Guard.NotNullOrWhiteSpace(path, nameof(path));

            using (var itemKey = RegistryKey.OpenBaseKey(targetRegistryHive, RegistryView.Default))
            {
                var valueNamePos = path.LastIndexOf('\\');
                if (valueNamePos > 0)
                {
                    var valueName = path.Substring(valueNamePos + 1);
                    var registryPath = path.Substring(0, valueNamePos);
                    // CreateSubKey creates every missing key along the path, so saving works on a
                    // fresh machine where Deserialize would only get defaults.
                    using (var registryKey = itemKey.CreateSubKey(registryPath))
                    {
                        this.SaveObject(registryKey, valueName, data);
                    }
                }
                else
                {
                    this.SaveObject(itemKey, path, data);
                }
            }
        }
        #endregion

        #region Private members

        private void SaveObject(RegistryKey registryKey, string name, object data)
        {
            // Null and value types become a registry value named after the property; everything
            // else becomes a subkey holding its members.
            if (data == null || TypeHelper.IsValue(data.GetType()))
            {
                this.SaveValue(registryKey, name, data);
            }
            else
            {
                // A collection's old key is dropped first, so entries removed since the last save
                // do not come back.
                if (data is IEnumerable)
                {
                    registryKey.DeleteSubKeyTree(name, false);
                }

                using (var subKey = registryKey.CreateSubKey(name))
                {
                    // The dictionary check must come before the IEnumerable one, since every
                    // IDictionary is also enumerable and would otherwise be saved by index.
                    if (data is IDictionary targetDictionary)
                    {
                        this.SaveDictionary(targetDictionary, subKey);
                    }
                    else if (data is IEnumerable targetCollection)
                    {
                        this.SaveArray(subKey, targetCollection);
                    }
                    else
                    {
                        // save the properties
                        var properties = data.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance);
                        foreach (var property in properties)
                        {
                            var propertyValue = property.GetValue(data);
                            this.SaveObject(subKey, property.Name, propertyValue);
                        }
                    }
                }
            }
        }

        private void SaveValue(RegistryKey registryKey, string valueName, object value)
        {
            if (value != null)
            {
                registryKey.SetValue(valueName, this.FormatData(value));
            }
            else if (registryKey.GetValueNames().Contains(valueName, StringComparer.OrdinalIgnoreCase))
            {
                registryKey.DeleteValue(valueName);
            }
        }

        private string FormatData(object data)
        {
            switch (data)
            {
                case DateTime dateTime:
                    // The round-trip format keeps the full precision and the time zone kind, so
                    // the value can be parsed back into the same DateTime.
                    return dateTime.ToString("O");
                default:
                    return data.ToString();
            }
        }

        private void SaveArray(RegistryKey registryKey, IEnumerable array)
        {
            // Items are named by position, e.g. a three-item list is stored as "0", "1" and "2"
            // under the collection key.
            var i = 0;
            foreach (var entry in array)
            {
                this.SaveObject(registryKey, this.FormatData(i), entry);
                i++;
            }
        }

        private void SaveDictionary(IDictionary dictionary, RegistryKey registryKey)
        {
            foreach (DictionaryEntry entry in dictionary)
            {
                // Keys are written through ToString, so two keys with the same text, or differing
                // only in case, land on the same registry name and the later one wins.
                this.SaveObject(registryKey, entry.Key.ToString(), entry.Value);
            }
        }

        private object LoadObject(RegistryKey registryKey, string name, Type targetType, object defaultValue)
        {
            if (registryKey == null)
            {
                return defaultValue;
            }

            // Only missing values fall back to the default; a stored value that fails conversion
            // is not replaced by it.
            if (TypeHelper.IsValue(targetType))
            {
                // if the value is missing, take the default value
                return this.GetValue(name, targetType, registryKey) ?? defaultValue;
            }
            if (TypeHelper.IsDictionary(targetType))
            {
                using (var dictionaryKey = registryKey.OpenSubKey(name))
                {
                    return this.LoadDictionary(targetType, dictionaryKey) ?? defaultValue;
                }
            }

            if (TypeHelper.IsCollection(targetType))
            {
                using (var collectionKey = registryKey.OpenSubKey(name))
                {
                    return this.LoadCollection(targetType, collectionKey) ?? defaultValue;
                }
            }

            // The target type needs a public parameterless constructor; the object is created even
            // when its key is missing, and each property then takes its default.
            var result = Activator.CreateInstance(targetType);
            using (var objectKey = registryKey.OpenSubKey(name))
            {
                // iterate over the propreties and load their values
                var properties = targetType.GetProperties(BindingFlags.Public | BindingFlags.Instance);
                foreach (var propertyInfo in properties)
                {
                    // take a default value
                    object defaultPropertyValue = null;

                    // in case the parent object has a default value, we need to take the values from there
                    if (defaultValue != null)
                    {
                        defaultPropertyValue = propertyInfo.GetValue(defaultValue);
                    }

                    // load and set the propreties
                    var propertyValue = this.LoadObject(objectKey, propertyInfo.Name, propertyInfo.PropertyType, defaultPropertyValue);
                    // Every public instance property is read on save and written here, so a
                    // property without a public setter makes the load fail.
                    propertyInfo.SetValue(result, propertyValue);
                }
            }

            return result;

        }

        private object GetValue(string valueName, Type targetType, RegistryKey registryKey)
        {
            var registryValue = registryKey.GetValue(valueName);
            if (registryValue == null)
            {
                return null;
            }

            // Read back as FormatData wrote it, so a UTC or local time keeps its kind.
            if (targetType == typeof(DateTime))
            {
                return DateTime.Parse((string)registryValue, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
            }

            return TypeHelper.ChangeType(registryValue, targetType);
        }

        private object LoadDictionary(Type targetType, RegistryKey registryKey)
        {
            if (registryKey == null)
            {
                return null;
            }

            // Only generic dictionaries with two type arguments, key then value, are supported
            // here.
            var keyType = targetType.GenericTypeArguments[0];
            var valueType = targetType.GenericTypeArguments[1];
            var dictionary = TypeHelper.CreateDictionary(targetType);
            // Entries are set through the indexer instead of Add, so a repeated key overwrites
            // rather than throwing.
            var indexerProperty = dictionary.GetType().GetProperty("Item");

            //we now know for sure that the keys have to be values, otherwise the serializer would not have
            //treated it as a dictionary
            if (TypeHelper.IsValue(valueType))
            {
                // Value-type entries are stored as registry values and other entries as subkeys,
                // matching how SaveObject wrote them.
                foreach (var valueName in registryKey.GetValueNames())
                {
                    var dictionaryKey = TypeHelper.ChangeType(valueName, keyType);
                    var dictionaryValue = this.LoadObject(registryKey, valueName, valueType, null);

                    indexerProperty.SetValue(dictionary, dictionaryValue, new[] { dictionaryKey });
                }
            }
            else
            {
                foreach (var subKeyName in registryKey.GetSubKeyNames())
                {
                    var dictionaryKey = TypeHelper.ChangeType(subKeyName, keyType);
                    var dictionaryValue = this.LoadObject(registryKey, subKeyName, valueType, null);

                    indexerProperty.SetValue(dictionary, dictionaryValue, new[] { dictionaryKey });
                }
            }

            return dictionary;
        }

        private object LoadCollection(Type targetType, RegistryKey registryKey)
        {
            if (registryKey == null)
            {
                return null;
            }

            // deal with arrays in a slightly different fashion
            if (targetType.IsArray)
            {
                var listType = typeof(System.Collections.Generic.List<>).MakeGenericType(targetType.GetElementType());
                var toArrayMethodInfo = listType.GetMethod("ToArray");
                var list = this.LoadCollection(listType, registryKey);
                return toArrayMethodInfo.Invoke(list, null);
            }

            var itemType = targetType.GenericTypeArguments[0];
            var collection = TypeHelper.CreateCollection(targetType);
            var methodInfo = collection.GetType().GetMethod("Add");

            // value items are stored as registry values, other items as sub keys
            if (TypeHelper.IsValue(itemType))
            {
                // Items are read in their saved index order, whatever order the registry lists them.
                foreach (var valueName in registryKey.GetValueNames().OrderBy(int.Parse))
                {
                    var collectionValue = this.LoadObject(registryKey, valueName, itemType, null);
                    methodInfo.Invoke(collection, new[] { collectionValue });
                }
            }
            else
            {
                foreach (var subKeyName in registryKey.GetSubKeyNames().OrderBy(int.Parse))
                {
                    var collectionValue = this.LoadObject(registryKey, subKeyName, itemType, null);
                    methodInfo.Invoke(collection, new[] { collectionValue });
                }
            }

            return collection;
        }

        #endregion
    }
}
