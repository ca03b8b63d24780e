/*
 * Maps a one-character identifier and a message base class to a concrete message type, then builds
 * an instance of it. Lookups go through a dictionary first. On a miss, the loaded assemblies are
 * scanned by reflection for a subclass tagged with a matching FdmMessageAttribute, and the type
 * found is stored. RegisterType seeds or replaces entries directly, and ClearCache empties them so
 * the next lookup scans again.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using FennoLia.Messages;

namespace FennoLia
{
    public class FdmMessageFactory
    {
        public int CacheRequests { get; private set; } // For debugging:
        public int CacheHits { get; private set; }

        private readonly IDictionary<string, Type> _cache = new Dictionary<string, Type>();

        public void RegisterType(char identifier, Type baseClass, Type messageType)
        {
            // Example: 'H' with base FdmResponse gives "H_" followed by FdmResponse's full name.
            // The same letter can therefore map to one request type and one response type.
            string key = identifier + "_" + baseClass.FullName;
            _cache[key] = messageType;
        }

        /// <summary>
        /// Returns null when no type matches, and the miss is not cached, so every later request
        /// for that key scans all assemblies again. CacheRequests counts every call, while
        /// CacheHits counts only dictionary hits.
        /// </summary>
        protected Type FindMessage(char identifier, Type baseClass)
        {
            Type t;

            string key = identifier + "_" + baseClass.FullName;

            CacheRequests++;
            if (!_cache.TryGetValue(key, out t))
            {
                foreach (Assembly a in AppDomain.CurrentDomain.GetAssemblies())
                {
                    // GetTypes throws when any loaded assembly cannot load all of its types; the
                    // types it could load are still searched.
                    Type[] types;
                    try
                    {
                        types = a.GetTypes();
                    }
                    catch (ReflectionTypeLoadException ex)
                    {
                        types = ex.Types;
                    }
                    foreach (Type type in types)
                    {
                        if (type == null)
                        {
                            continue;
                        }
                        // With inherit true, a subclass of a tagged message also carries its
                        // parent's identifier. The first match in assembly and type order wins.
                        object[] attributes = type.GetCustomAttributes(typeof(FdmMessageAttribute), true);

                        // IsSubclassOf excludes baseClass itself, so only derived types qualify.
                        if (attributes.Length > 0 && ((FdmMessageAttribute) attributes[0]).Identifier == identifier &&
                            type.IsSubclassOf(baseClass))
                        {
                            t = type;
                            _cache.Add(key, t);
                            return t;
                        }
                    }
                }
            }
            else
            {
                CacheHits++;
            }

            return t;
        }

        public FdmResponse CreateResponse(char identifier)
        {
            return CreateInstance<FdmResponse>(identifier);
        }

        /// <summary>
        /// Throws FdmDataException when no type is found. The type needs a constructor that
        /// Activator can call without arguments.
        /// </summary>
        public virtual T CreateInstance<T>(char identifier) where T : FdmMessage
        {
            Type t;
            t = FindMessage(identifier, typeof(T));

            if (t == null)
            {
                throw new FdmDataException("Request/response with identifier " + identifier + " not found");
            }

            return (T)Activator.CreateInstance(t);
        }

        /// <summary>
        /// Clear the Cache
        /// </summary>
        public void ClearCache()
        {
            // The debug counters are left unchanged.
            _cache.Clear();
        }
    }
}
