/*
 * Contract for turning an entry's source type into the text that formatters print.
 */
using System;

namespace Sellaza.Log.TypeFormatter
{
    public interface ITypeNameFormatter
    {
        string FormatTypeName(Type type);
    }
}
