// Stands in for Microsoft.Office.Interop.Outlook.UserProperties and UserProperty (custom fields of an
// Outlook item). Items read from files carry no custom fields in this stand-in, so Find finds none.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Interop.Outlook
{
    public class UserProperties
    {
        private readonly List<UserProperty> _properties = new List<UserProperty>();

        internal UserProperties()
        {
        }

        /// <summary>The field of that name (any case); Nothing when there is none.</summary>
        public UserProperty Find(string Name, object Custom = null)
        {
            return _properties.FirstOrDefault(p => string.Equals(p.Name, Name, StringComparison.OrdinalIgnoreCase));
        }
    }

    public class UserProperty
    {
        internal UserProperty(string name, object value)
        {
            Name = name;
            Value = value;
        }

        internal string Name { get; }
        public object Value { get; set; }
    }
}
