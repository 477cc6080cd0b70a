using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace AstroTests
{
    /// <summary>
    /// The writable static fields of the given classes (the program's tables and settings), saved
    /// when a test starts and put back when it ends. An array is saved as a copy, so a test that
    /// writes into it leaves the saved rows as they were.
    /// </summary>
    internal sealed class SavedStatics : IDisposable
    {
        private readonly Dictionary<FieldInfo, object> saved = new Dictionary<FieldInfo, object>();

        internal SavedStatics(params Type[] types)
        {
            foreach (FieldInfo f in types.SelectMany(t => t.GetFields(BindingFlags.Public | BindingFlags.Static))
                     .Where(f => !f.IsLiteral && !f.IsInitOnly))
            {
                object value = f.GetValue(null);
                saved[f] = value is Array a ? a.Clone() : value;
            }
        }

        internal IEnumerable<FieldInfo> Fields => saved.Keys;

        public void Dispose()
        {
            foreach (var kv in saved)
                kv.Key.SetValue(null, kv.Value);
        }
    }
}
