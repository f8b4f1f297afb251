/*
 * Comparers for sorting a ListView: one orders groups by header text, and one carries a column
 * number and direction for sorting items.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mListViewFunctions
	{
		private class groupSorter : IComparer<ListViewGroup>
		{
			private SortOrder RequiredSortOrder;
			public groupSorter(ref SortOrder RequiredOrder)
			{
				RequiredSortOrder = RequiredOrder;
			}
			/// <summary>
			/// Ascending compares x to y. Every other order, including None, swaps the arguments
			/// and so sorts descending. Headers are compared with the culture-sensitive
			/// string.CompareTo.
			/// </summary>
			public int Compare(ListViewGroup x, ListViewGroup y)
			{
				if (RequiredSortOrder == SortOrder.Ascending)
				{
					return x.Header.CompareTo(y.Header);
				}
				else
				{
					return y.Header.CompareTo(x.Header);
				}
			}
		}

		public partial class ListViewComparer : IComparer
		{
			private int m_ColumnNumber;
			private SortOrder m_SortOrder;
			public ListViewComparer(int column_number, SortOrder sort_order)
			{
				m_ColumnNumber = column_number;
				m_SortOrder = sort_order;
			}
			/// <summary>
			/// Forwards to the class's own Compare(object, object) overload.
			/// </summary>
			int IComparer.Compare(object x, object y)
			{
				return Compare(x, y);
			}
		}
	}
}
