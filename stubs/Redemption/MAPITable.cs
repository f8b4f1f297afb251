// Stands in for Redemption's MAPITable (a MAPI table over the items of a folder, queried with SQL), created
// with CreateObject("Redemption.MAPITable") and given the Outlook stand-in's Items of a folder through Item.
// ExecSQL runs "SELECT <columns> FROM Folder [WHERE <property> <op> '<value>' [AND ...]]" over those items
// (operators = <> < > <= >=; a date value compares as a date, any other as text without case) and returns the
// rows as an ADO-style recordset.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;

namespace Redemption
{
    [ProgId("Redemption.MAPITable")]
    public class MAPITable
    {
        private static readonly Regex Query = new Regex(@"^\s*select\s+(?<columns>.+?)\s+from\s+\w+(\s+where\s+(?<where>.+?))?\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        private static readonly Regex Condition = new Regex(@"^\s*(?<property>\w+)\s*(?<op><>|<=|>=|=|<|>)\s*'(?<value>[^']*)'\s*$");

        /// <summary>The items the table is over (a folder's Items).</summary>
        public object Item { get; set; }

        /// <summary>The items that meet every condition of the WHERE clause, with the selected columns.</summary>
        public Recordset ExecSQL(string SQLCommand)
        {
            Match query = Query.Match(SQLCommand);
            if (!query.Success)
                throw new COMException("The SQL command is not a SELECT: " + SQLCommand);
            string[] columns = query.Groups["columns"].Value.Split(',').Select(c => c.Trim()).ToArray();
            Match[] conditions = query.Groups["where"].Success
                ? Regex.Split(query.Groups["where"].Value, @"\s+and\s+", RegexOptions.IgnoreCase).Select(c => Condition.Match(c)).ToArray()
                : new Match[0];
            if (conditions.Any(c => !c.Success))
                throw new COMException("The WHERE clause is not understood: " + SQLCommand);
            var rows = new List<Dictionary<string, object>>();
            foreach (object item in (IEnumerable)Item)
            {
                if (conditions.All(c => Meets(Property(item, c.Groups["property"].Value), c.Groups["op"].Value, c.Groups["value"].Value)))
                    rows.Add(columns.ToDictionary(c => c, c => Property(item, c), StringComparer.OrdinalIgnoreCase));
            }
            return new Recordset(rows);
        }

        private static object Property(object item, string name)
        {
            var property = item.GetType().GetProperty(name);
            if (property == null)
                throw new COMException("The items have no property " + name + ".");
            return property.GetValue(item);
        }

        private static bool Meets(object actual, string op, string value)
        {
            int order = actual is DateTime date
                ? date.CompareTo(DateTime.Parse(value, CultureInfo.InvariantCulture))
                : string.Compare(Convert.ToString(actual, CultureInfo.InvariantCulture) ?? "", value, StringComparison.OrdinalIgnoreCase);
            switch (op)
            {
                case "=": return order == 0;
                case "<>": return order != 0;
                case "<": return order < 0;
                case ">": return order > 0;
                case "<=": return order <= 0;
                default: return order >= 0;
            }
        }
    }

    /// <summary>The rows ExecSQL found, read from the first with EOF, Fields and MoveNext.</summary>
    public class Recordset
    {
        private readonly List<Dictionary<string, object>> _rows;
        private int _position;

        internal Recordset(List<Dictionary<string, object>> rows)
        {
            _rows = rows;
        }

        public int RecordCount => _rows.Count;

        public bool EOF => _position >= _rows.Count;

        /// <summary>The column of the current row.</summary>
        public Field Fields(object Index)
        {
            return new Field(_rows[_position][Convert.ToString(Index)]);
        }

        public void MoveNext()
        {
            _position++;
        }

        public void Close()
        {
        }
    }

    public class Field
    {
        internal Field(object value)
        {
            Value = value;
        }

        public object Value { get; }
    }
}
