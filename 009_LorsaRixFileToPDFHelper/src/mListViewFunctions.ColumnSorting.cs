using System.Windows.Forms;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mListViewFunctions
	{
		/// <summary>
		/// Sorts the list by the clicked column, as the e-mail helper's list views do (005): a second
		/// click on the sort column flips the order, and the column's header shows "&gt; " for
		/// ascending or "&lt; " for descending.
		/// </summary>
		public static void lvwBooks_ColumnClick(ref ListView lvwBooks, ref ColumnHeader m_SortingColumn, int eColumn)
		{
			PeldeNor.EmailToPDFHelper.mListViewFunctions.lvwBooks_ColumnClick(ref lvwBooks, ref m_SortingColumn, eColumn);
		}

		public partial class ListViewComparer
		{
			/// <summary>
			/// Compares the two items' text in the column, as numbers or dates when both cells are
			/// one, else as text; the e-mail helper's comparer (005) does the comparing.
			/// </summary>
			public int Compare(object x, object y)
			{
				return new PeldeNor.EmailToPDFHelper.mListViewFunctions.ListViewComparer(m_ColumnNumber, m_SortOrder).Compare(x, y);
			}
		}
	}
}
