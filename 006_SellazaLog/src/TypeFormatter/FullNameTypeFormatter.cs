/*
 * Names a source type by its namespace-qualified name, such as Sellaza.Log.Info.
 */
using System;

namespace Sellaza.Log.TypeFormatter
{
    public class FullNameTypeFormatter : ITypeNameFormatter
    {
        public string FormatTypeName(Type type)
        {
            return type.FullName;
        }
    }
}
