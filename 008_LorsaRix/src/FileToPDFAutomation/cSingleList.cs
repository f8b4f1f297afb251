/*
 * Holds a set of unique, trimmed strings as key and value of one dictionary and converts it to and
 * from other shapes: delimited strings, a one-column object array, a ListBox and a single "*.ext"
 * watcher pattern. FromString adds to the current entries, while FromArray and FromListBox start
 * from a new dictionary. The output methods read values in the dictionary's enumeration order.
 * Every method catches its own exceptions and reports them through
 * mErrorHandling.subGlobalErrorHandler. The string, filter and array methods then return null.
 */
using LorsaRix.Common;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFAutomation
{
    public class cSingleList
    {
        /// <summary>
        /// Public field that FromArray and FromListBox replace with a new dictionary, so a
        /// reference taken earlier will not see entries loaded later. Keys (paths, extensions) are
        /// compared without regard to case, as the callers look them up lower-cased.
        /// </summary>
        public Dictionary<string, string> dicList;
        public string ListName;
        public cSingleList()
        {
            // FromString adds into whatever dictionary is current, so on a fresh instance this
            // comparer is what makes its duplicate check ignore case.
            this.dicList = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Splits strLists on strSeparator and adds each non-empty piece, trimmed, as both key and
        /// value, keeping entries already present.
        /// </summary>
        public void FromString(string strLists, string strSeparator = ",")
        {
            try
            {
                string text = "";
                // Visual Basic string comparison treats null as "", so a null or empty list adds
                // nothing.
                if (Operators.CompareString(strLists, "", false) != 0)
                {
                    // E.g. "docx, xlsx,,DOCX" splits into "docx", " xlsx", "" and "DOCX". The
                    // empty piece is skipped, " xlsx" is trimmed to "xlsx", and "DOCX" matches the
                    // existing "docx" and is dropped.
                    object value = Strings.Split(strLists, strSeparator, -1, CompareMethod.Binary);
                    IEnumerator enumerator = ((IEnumerable)value).GetEnumerator();
                    while (enumerator.MoveNext())
                    {
                        object objectValue = RuntimeHelpers.GetObjectValue(enumerator.Current);
                        if (Operators.ConditionalCompareObjectNotEqual(objectValue, "", false))
                        {
                            text = Strings.Trim(Conversions.ToString(objectValue));
                            // A duplicate keeps the spelling that came first.
                            if (!this.dicList.ContainsKey(text))
                            {
                                this.dicList.Add(text, text);
                            }
                        }
                    }
                    if (enumerator is IDisposable)
                    {
                        (enumerator as IDisposable).Dispose();
                    }
                }
                ProjectData.ClearProjectError();
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.SetString");
                ProjectData.ClearProjectError();
                #endregion
            }
        }
        /// <summary>
        /// Copies every value, trimmed, into an object array and joins it with strSeparator through
        /// a late-bound call to Strings.Join. The joined text is trimmed before it is returned.
        /// </summary>
        public string ToStringValues(string strSeparator = ",")
        {
            string result;
            try
            {
                object array;
                if (this.dicList.Count > 0)
                {
                    // Count - 1 + 1 is just Count, one slot per value; an empty list gets one
                    // unfilled slot so that Join still receives an array.
                    array = new object[checked(this.dicList.Count - 1 + 1)];
                }
                else
                {
                    array = new object[1];
                }

                int num = 0;
                Dictionary<string, string>.ValueCollection.Enumerator enumerator = this.dicList.Values.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    string text = enumerator.Current;
                    NewLateBinding.LateIndexSet(array, new object[]
                    {
                        num,
                        Strings.Trim(text)
                    }, null);
                    num = checked(num + 1);
                }
                enumerator.Dispose();
                object[] array2 = new object[]
                {
                    array,
                    strSeparator
                };
                bool[] argumentsArrayVariableSetting = new bool[]
                {
                    true,
                    true
                };
                object arg = NewLateBinding.LateGet(null, typeof(Strings), "Join", array2, null, null, argumentsArrayVariableSetting);
                // These flags let late binding copy any argument changes back into array2; the
                // result comes from arg alone.
                if (argumentsArrayVariableSetting[0])
                {
                    array = RuntimeHelpers.GetObjectValue(array2[0]);
                }
                if (argumentsArrayVariableSetting[1])
                {
                    strSeparator = Conversions.ToString(RuntimeHelpers.GetObjectValue(array2[1]));
                }
                string value = Conversions.ToString(arg);
                // E.g. {"docx","xlsx"} with ", " gives "docx, xlsx".
                result = Strings.Trim(value);
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.GetString");
                ProjectData.ClearProjectError();
                #endregion
                result = null;
            }
            return result;
        }
        /// <summary>
        /// Builds a watcher pattern from the first value, e.g. "pdf" gives "*.pdf"; FileProcessor
        /// calls it only when the list has exactly one entry.
        /// </summary>
        public string ToFilter()
        {
            string result;
            try
            {
                // First throws on an empty list, which lands in the catch and returns null.
                KeyValuePair<string, string> theValue = this.dicList.First();

                result = Strings.Trim("*." + theValue.Value);
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.ToFilter");
                ProjectData.ClearProjectError();
                #endregion
                result = null;
            }
            return result;
        }
        public object ToArray()
        {
            object obj;
            try
            {
                // Count rows by one column; an empty list gives zero rows.
                object[,] array = new object[checked(this.dicList.Count - 1 + 1),1];
                int num = 0;
                Dictionary<string, string>.ValueCollection.Enumerator enumerator = this.dicList.Values.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    string text = enumerator.Current;
                    // Empty values are skipped without advancing num, so their rows stay null at
                    // the end, e.g. {"a","","b"} gives rows a, b, null.
                    if (Operators.CompareString(text, "", false) != 0)
                    {
                        NewLateBinding.LateIndexSet(array, new object[]
                        {
                            num,
                            0,
                            Strings.Trim(text)
                        }, null);
                        num = checked(num + 1);
                    }
                }
                enumerator.Dispose();
                obj = RuntimeHelpers.GetObjectValue(array);
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.GetArray");
                ProjectData.ClearProjectError();
                #endregion
                obj = null;
            }
            return obj;
        }
        /// <summary>
        /// Rebuilds the list from any enumerable, adding each non-blank element trimmed, with the
        /// first spelling of duplicates kept.
        /// </summary>
        public void FromArray(object ArrayToSplit)
        {
            try
            {
                // The dictionary is replaced before input is read, so if the input fails the list
                // is left empty, not holding its earlier entries.
                this.dicList = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                // A two-dimensional array such as ToArray's result is enumerated element by
                // element in row order, so it can be read back in directly.
                IEnumerator enumerator = ((IEnumerable)ArrayToSplit).GetEnumerator();
                while (enumerator.MoveNext())
                {
                    object objectValue = RuntimeHelpers.GetObjectValue(enumerator.Current);
                    // Null elements convert to "" and are skipped, so ToArray's trailing null rows
                    // do not come back as entries.
                    if (Operators.CompareString(Strings.Trim(Conversions.ToString(objectValue)), "", false) != 0)
                    {
                        if (!this.dicList.ContainsKey(Strings.Trim(Conversions.ToString(objectValue))))
                        {
                            this.dicList.Add(Strings.Trim(Conversions.ToString(objectValue)), Strings.Trim(Conversions.ToString(objectValue)));
                        }
                    }
                }
                if (enumerator is IDisposable)
                {
                    (enumerator as IDisposable).Dispose();
                }
                ProjectData.ClearProjectError();
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.SetArray");
                ProjectData.ClearProjectError();
                #endregion
            }
        }
        /// <summary>
        /// Joins the non-blank values with tabs and always appends a tab and a space, e.g.
        /// {"a","b"} gives "a\tb\t " and an empty list gives "\t ".
        /// </summary>
        public string ToStringTab()
        {
            string result;
            try
            {
                object array;
                if (this.dicList.Count > 0)
                {
                    array = new object[checked(this.dicList.Count - 1 + 1)];
                }
                else
                {
                    array = new object[1];
                }
                int num = 0;
                Dictionary<string, string>.ValueCollection.Enumerator enumerator = this.dicList.Values.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    object objectValue = RuntimeHelpers.GetObjectValue(enumerator.Current);
                    // Unlike ToStringValues, blank values are skipped here, and the slots left
                    // unfilled at the end join as empty text.
                    if (Operators.CompareString(Strings.Trim(Conversions.ToString(objectValue)), "", false) != 0)
                    {
                        NewLateBinding.LateIndexSet(array, new object[]
                        {
                            num,
                            Strings.Trim(Conversions.ToString(objectValue))
                        }, null);
                        num = checked(num + 1);
                    }
                }
                enumerator.Dispose();
                object[] array2 = new object[]
                {
                    array,
                    "\t"
                };
                // The separator is a literal, so only the array is copied back.
                bool[] argumentsArrayVariableSetting = new bool[]
                {
                    true,
                    false
                };
                object left = NewLateBinding.LateGet(null, typeof(Strings), "Join", array2, null, null, argumentsArrayVariableSetting);
                if (argumentsArrayVariableSetting[0])
                {
                    array = RuntimeHelpers.GetObjectValue(array2[0]);
                }
                string value = Conversions.ToString(left);
                result = (Strings.Trim(value) + "\t ");
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.GetString");
                ProjectData.ClearProjectError();
                #endregion
                result = null;
            }
            return result;
        }
        /// <summary>
        /// Works the same way as ToStringValues, with a line break as the default separator. Empty
        /// values keep their slot, so {"a","","b"} gives "a", two line breaks, then "b".
        /// </summary>
        public string ToString2(string strSeparator = "\r\n")
        {
            string result;
            try
            {
                object array;
                if (this.dicList.Count > 0)
                {
                    array = new object[checked(this.dicList.Count - 1 + 1)];
                }
                else
                {
                    array = new object[1];
                }
                int num = 0;
                Dictionary<string, string>.ValueCollection.Enumerator enumerator = this.dicList.Values.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    string text = enumerator.Current;
                    NewLateBinding.LateIndexSet(array, new object[]
                    {
                        num,
                        Strings.Trim(text)
                    }, null);
                    num = checked(num + 1);
                }
                enumerator.Dispose();
                object[] array2 = new object[]
                {
                    array,
                    strSeparator
                };
                bool[] argumentsArrayVariableSetting = new bool[]
                {
                    true,
                    true
                };
                object arg = NewLateBinding.LateGet(null, typeof(Strings), "Join", array2, null, null, argumentsArrayVariableSetting);
                if (argumentsArrayVariableSetting[0])
                {
                    array = RuntimeHelpers.GetObjectValue(array2[0]);
                }
                if (argumentsArrayVariableSetting[1])
                {
                    strSeparator = Conversions.ToString(RuntimeHelpers.GetObjectValue(array2[1]));
                }
                string value = Conversions.ToString(arg);
                // Strings.Trim removes spaces, not line breaks, so separators at the ends stay.
                result = Strings.Trim(value);
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.GetString");
                ProjectData.ClearProjectError();
                #endregion
                result = null;
            }
            return result;
        }
        /// <summary>
        /// Fills the list box with every non-blank value and drops anything it showed before.
        /// </summary>
        public void ToListBox(ref ListBox Lb)
        {
            try
            {
                // Clearing comes first, so an empty list leaves the box empty.
                Lb.Items.Clear();
                if (this.dicList.Count > 0)
                {
                    Dictionary<string, string>.ValueCollection.Enumerator enumerator = this.dicList.Values.GetEnumerator();
                    while (enumerator.MoveNext())
                    {
                        string text = enumerator.Current;
                        if (Operators.CompareString(Strings.Trim(text), "", false) != 0)
                        {
                            // The blank test uses the trimmed text, but the value is added as
                            // stored.
                            Lb.Items.Add(text);
                        }
                    }
                    enumerator.Dispose();
                }
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.ToListBox");
                ProjectData.ClearProjectError();
                #endregion
            }
        }
        /// <summary>
        /// Rebuilds the list from the box's items, trimmed and de-duplicated without regard to
        /// case, so it reverses ToListBox.
        /// </summary>
        public void FromListBox(ref ListBox Lb)
        {
            try
            {
                // A new dictionary is created before the items are read, so any reference to the
                // old one keeps the old entries.
                this.dicList = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                IEnumerator enumerator = Lb.Items.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    object objectValue = RuntimeHelpers.GetObjectValue(enumerator.Current);
                    if (Operators.CompareString(Strings.Trim(Conversions.ToString(objectValue)), "", false) != 0)
                    {
                        if (!this.dicList.ContainsKey(Strings.Trim(Conversions.ToString(objectValue))))
                        {
                            this.dicList.Add(Strings.Trim(Conversions.ToString(objectValue)), Strings.Trim(Conversions.ToString(objectValue)));
                        }
                    }
                }
                if (enumerator is IDisposable)
                {
                    (enumerator as IDisposable).Dispose();
                }
                ProjectData.ClearProjectError();
            }
            catch (Exception ex)
            {
                #region subGlobalErrorHandling
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "SingleList.FromListBox");
                ProjectData.ClearProjectError();
                #endregion
            }
        }
    }
}
