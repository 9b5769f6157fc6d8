using System;
using System.Collections;
using QSort;
 
namespace QSort
{
	/// <summary>
	/// A node holds either up to NUMBER_OF_NODES leaf values or up to NUMBER_OF_NODES child nodes,
	/// never both; MaxValue is the largest value beneath it.
	/// </summary>
	public class BinaryTreeNode
	{
		/// <summary>
		/// Public and static, so changing it affects every tree built afterwards.
		/// </summary>
		public static int NUMBER_OF_NODES = 4;
		private BinaryTreeNode[]	mNextNodes;
		private SortNode			mMaxValue;
		private SortNode[]			mLeafNodes;

		public BinaryTreeNode()
		{
			mNextNodes = new BinaryTreeNode[NUMBER_OF_NODES];
			mLeafNodes = new SortNode[NUMBER_OF_NODES];
		}

		public void addLeafValue(SortNode pSortNode)
		{
			int i;
	
			// Finds the first empty slot; a fifth add to a full node runs past the array and
			// throws.
			for(i=0;mLeafNodes[i] != null;i++)
			{}

			setLeafValue(pSortNode, i);

		}

		private void setLeafValue(SortNode pSortNode, int pPosition)
		{
			mLeafNodes[pPosition] = pSortNode;
			
			// Leaves MaxValue on the last filled slot, which is the largest only while values
			// arrive in sorted order.
			for(int i=0; i<mLeafNodes.Length;i++)
			{
				if (mLeafNodes[i] == null)
					return;

				mMaxValue = new SortNode();
				mMaxValue = mLeafNodes[i];
			}

		}

		public void addNextNode(BinaryTreeNode pBinaryTreeNode)
		{
			int i;
	
			for(i=0;mNextNodes[i] != null;i++)
			{}

			setNextNode(pBinaryTreeNode, i);
		}

		private void setNextNode(BinaryTreeNode pBinaryTreeNode, int pPosition)
		{
			mNextNodes[pPosition] = pBinaryTreeNode;
			
			// Takes MaxValue from the last filled child, on the same sorted-order assumption.
			for(int i=0; i<mNextNodes.Length;i++)
			{
				if (mNextNodes[i] == null)
					return;
    
				mMaxValue = mNextNodes[i].MaxValue;
			}
		}


		public SortNode getLeafNode(int pPosition)
		{
			return mLeafNodes[pPosition];
		}

		public BinaryTreeNode getNextNode(int pPosition)
		{
			return mNextNodes[pPosition];
		}


		public SortNode find(SortNode pSortNode)
		{
			SortNode sortNode = null;
			int i;

			// An empty first leaf slot marks an inner node.
			if(mLeafNodes[0] == null) // if Leaf is empty, next nodes is not empty
			{
				for(i=0;i<mNextNodes.Length;i++)
				{
					// The first child whose max is at least the key is the only one that can hold
					// it.
					if(mNextNodes[i].MaxValue >= pSortNode)
					{
						sortNode = mNextNodes[i].find(pSortNode);
						break;
					}
				}
			}
			else // leaf is not empty.  must be last node before bottom of tree
			{
				for(i=0;i<mLeafNodes.Length;i++)
				{
					if(mLeafNodes[i] == pSortNode)
					{
						sortNode = mLeafNodes[i];
						break;
					}
				}
			}

			return sortNode;

		}

		public bool findStartsWith(SortNode pSortNode, ArrayList pArrayList)
		{
			int i;  
			bool moveOn = true;

			if(mLeafNodes[0] == null) // if Leaf is empty that next nodes is not empty
			{
				// Returns false once a leaf shows a key past the matches, so later children are not
				// searched.
				for(i=0;i<NUMBER_OF_NODES && mNextNodes[i] != null && moveOn != false;i++)
				{
					if(mNextNodes[i].MaxValue >= pSortNode) //if the next value is bigger or means there will be data on it
					{
						moveOn = mNextNodes[i].findStartsWith(pSortNode, pArrayList);
					}
				}
			}
			else // Leaf is not null.  There will not be anymore nodes.
			{
				for(i=0;i<NUMBER_OF_NODES && mLeafNodes[i] != null;i++)
				{
					// Matches by the key's string form, not by SortNode comparison.
					if(mLeafNodes[i].StringKeyValue.StartsWith(pSortNode.StringKeyValue))
					{
						pArrayList.Add(mLeafNodes[i]);
					}
					else if (mLeafNodes[i] > pSortNode) // past the matches: no others can start with it.
						moveOn = false;
				}  
			}

			return moveOn;
		}

		public SortNode	MaxValue
		{
			get
			{
				return mMaxValue;
			}
			set
			{
				mMaxValue = value;
			}
		}


	}
}
