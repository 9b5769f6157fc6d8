/*
 * Sorts long and SortNode arrays in place into ascending order with a recursive quicksort. Both
 * overload pairs follow identical steps, and the SortNode pair relies on that type's <, <= and >
 * operators. The whole-array form passes bounds 0 and Length - 1 to the range form. The range form
 * handles two-element ranges directly and otherwise partitions around the middle element, then
 * recurses on each side.
 */
namespace QSort
{
    /// <summary>
    /// Encapsulates the Quick Sort Algorithm implementation.
    /// </summary>
	public class QSortAlgorithm
	{

		public QSortAlgorithm()
		{
		}

		public void sort(SortNode [] pSortData)
		{
			// An empty array passes the range (0, -1), which returns at once.
			sort(pSortData, 0, pSortData.Length - 1);
		}

		public void sort(long [] pSortData)
		{
			sort(pSortData, 0, pSortData.Length - 1);
		}


		public void sort(long [] pSortData, int pStart, int pEnd)
		{
			int i,j;
			long partitionElement;
			long tempHolder;

			i = pStart;
			j = pEnd;

			// Ranges of zero or one element are already sorted.
			if(i >= j)
				return;

			if( i == j-1)
			{
				if(pSortData [i] > pSortData [j])
				{
					tempHolder =  pSortData [i];
					pSortData [i] = pSortData [j];
					pSortData [j] = tempHolder;
				}
			}
			else
			{
				// The middle element becomes the pivot and is parked at the end, so the scans
				// can't move it.
				partitionElement = pSortData [(i + j)/2];
				pSortData [(i+j)/2] = pSortData [j];
				pSortData [j] = partitionElement;

				while(i < j)
				{
					// i stops at an element not below the pivot and j at one below it; the pair is
					// swapped while they are still apart.
					while(pSortData [i] < partitionElement && i < j)
						i++;
					while(partitionElement <= pSortData [j] && i < j)
						j--;


					if(i < j)
					{
						tempHolder =  pSortData [i];
						pSortData [i] = pSortData [j];
						pSortData [j] = tempHolder;
					}
				}

				// The scans meet with i == j; the value there moves to the end and the pivot takes
				// its final place. E.g. [3,1,2]: parking pivot 1 gives [3,2,1], both scans stop at
				// 0, and this step yields [1,2,3] before (0,-1) and (1,2) recurse.
				pSortData [pEnd] = pSortData [j];
				pSortData [j] = partitionElement;

				sort(pSortData, pStart, i-1);
	 
				sort(pSortData, j+1, pEnd);

			}
		}
	
		/// <summary>
		/// Same steps as the long overload, with SortNode comparisons in place of numeric ones.
		/// </summary>
		public void sort(SortNode [] pSortData, int pStart, int pEnd)
		{
			int i,j;
			SortNode partitionElement;
			SortNode tempHolder;

			i = pStart;
			j = pEnd;

			if(i >= j)
				return;

			if( i == j-1)
			{
				if(pSortData [i] > pSortData [j])
				{
					tempHolder =  pSortData [i];
					pSortData [i] = pSortData [j];
					pSortData [j] = tempHolder;
				}
			}
			else
			{
				partitionElement = pSortData [(i + j)/2];
				pSortData [(i+j)/2] = pSortData [j];
				pSortData [j] = partitionElement;

				while(i < j)
				{
					while(pSortData [i] < partitionElement && i < j)
						i++;
					while(partitionElement <= pSortData [j] && i < j)
						j--;


					if(i < j)
					{
						tempHolder =  pSortData [i];
						pSortData [i] = pSortData [j];
						pSortData [j] = tempHolder;
					}
				}

				pSortData [pEnd] = pSortData [j];
				pSortData [j] = partitionElement;

				sort(pSortData, pStart, i-1);
	 
				sort(pSortData, j+1, pEnd);

			}
		}
	}
}
