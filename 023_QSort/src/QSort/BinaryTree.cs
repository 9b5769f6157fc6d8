using QSort;

using System.Collections;

namespace QSort
{
	/// <summary>
	/// Groups sorted SortNodes into leaves of NUMBER_OF_NODES values, then stacks parent levels
	/// until one root remains. Lookups rely on the input being in ascending order.
	/// </summary>
	public class BinaryTree
	{
		private BinaryTreeNode rootNode;

		public BinaryTree(SortNode [] pSortNodes) 
		{
			buildBinaryTree(pSortNodes, false);
		}

		// default does not sort the array.
		public BinaryTree(SortNode [] pSortNodes, bool pSort)
		{
			buildBinaryTree(pSortNodes, pSort);
		}


		public void buildBinaryTree(SortNode [] pSortNodes)
		{

			buildBinaryTree(pSortNodes, false);
		}

		//sort before building the tree when passing an unsorted array.
		public void buildBinaryTree(SortNode [] pSortNodes, bool pSort)
		{

			BinaryTreeNode [] binaryTreeLeafNodes, binaryTreeNodes;
			int treeIndex, leafIndex, binaryTreeLeafNodesLength, dimension;

			if(pSort)
			{
				QSortAlgorithm qSortAlgorithm = new QSortAlgorithm();
				qSortAlgorithm.sort(pSortNodes);
			}


			// Rounds up so a partial last leaf still gets a slot, e.g. 10 nodes with 4 per leaf
			// gives 3 leaves.
			if(pSortNodes.Length % BinaryTreeNode.NUMBER_OF_NODES == 0 && pSortNodes.Length > 0)
				dimension = pSortNodes.Length / BinaryTreeNode.NUMBER_OF_NODES ;
			else
				dimension = pSortNodes.Length / BinaryTreeNode.NUMBER_OF_NODES + 1;

			binaryTreeLeafNodes = new BinaryTreeNode[dimension];

			// Allocated before the loop; an empty input array still gets one empty leaf slot.
			binaryTreeLeafNodes[0] = new BinaryTreeNode();
			treeIndex = 0;
			leafIndex = 0;
			dimension = 0;

			// Leaves are filled left to right in input order, so each leaf's max is its last value
			// only if the input is sorted.
			while(leafIndex < pSortNodes.Length && treeIndex < binaryTreeLeafNodes.Length )
			{
				if (dimension == BinaryTreeNode.NUMBER_OF_NODES)
				{
					treeIndex++;
					binaryTreeLeafNodes[treeIndex] = new BinaryTreeNode();
					dimension = 0;
				}

				binaryTreeLeafNodes[treeIndex].addLeafValue(pSortNodes[leafIndex]);
				leafIndex++;
				dimension++;
			}

			binaryTreeNodes = binaryTreeLeafNodes; //sets the leaf array as the arraynodes if there are no upper nodes.

			// Size of the first parent level, rounded up the same way: 3 leaves give 1 parent, 5
			// leaves give 2.
			if(binaryTreeLeafNodes.Length % BinaryTreeNode.NUMBER_OF_NODES == 0)
				binaryTreeLeafNodesLength = binaryTreeLeafNodes.Length / BinaryTreeNode.NUMBER_OF_NODES ;
			else
				binaryTreeLeafNodesLength = binaryTreeLeafNodes.Length / BinaryTreeNode.NUMBER_OF_NODES + 1;


			// Each pass shrinks the level by a factor of NUMBER_OF_NODES, e.g. 17 leaves give 5,
			// then 2, then 1, and it stops at the single root.
			while(binaryTreeLeafNodesLength >= 1) 
			{
				binaryTreeNodes = new BinaryTreeNode[binaryTreeLeafNodesLength]; //make a new array and make it 1/4 of original size (if 4 nodes per node)

				binaryTreeNodes[0] = new BinaryTreeNode();
				leafIndex = 0;
				treeIndex = 0;
				dimension = 0;
				while(leafIndex < binaryTreeLeafNodes.Length)
				{
					if (dimension == BinaryTreeNode.NUMBER_OF_NODES)
					{
						treeIndex++;
						binaryTreeNodes[treeIndex] = new BinaryTreeNode();
						dimension = 0;
					}

					binaryTreeNodes[treeIndex].addNextNode(binaryTreeLeafNodes[leafIndex]);
					leafIndex++;
					dimension++;
				}


				// The parents just built become the children of the next pass.
				binaryTreeLeafNodes = binaryTreeNodes;

				if (binaryTreeNodes.Length  == 1)
				{
						break;
				}

				if(binaryTreeLeafNodes.Length % BinaryTreeNode.NUMBER_OF_NODES == 0)
					binaryTreeLeafNodesLength = binaryTreeLeafNodes.Length / BinaryTreeNode.NUMBER_OF_NODES ;
				else
					binaryTreeLeafNodesLength = binaryTreeLeafNodes.Length / BinaryTreeNode.NUMBER_OF_NODES + 1;
			}
			// With a single leaf the loop still wraps it in one parent, so the root is never a
			// leaf itself.
			rootNode = binaryTreeNodes[0];

		}

		public SortNode find(SortNode pSortNode)
		{
			SortNode sortNode = null;

			// A key above the largest stored value cannot be in the tree, so descent is skipped
			// and null is returned.
			if(rootNode.MaxValue >= pSortNode)
				sortNode = rootNode.find(pSortNode);

			return sortNode;

		}

		// if the string is part of the number 123456, then this function will bring back all of the "like" numbers
		// i.e. 123401, etc.  If there are no numbers it will return null.  
		public SortNode [] findStartsWith(SortNode pSortNode)
		{
			SortNode [] sortNode = null; 
			object [] sortNodeArray;
			int i;

			ArrayList arrayList = new ArrayList();

			// Starts-with matching depends on string order agreeing with SortNode order; keys
			// above the max are skipped.
			if(rootNode.MaxValue >= pSortNode)
			{
				rootNode.findStartsWith(pSortNode, arrayList);
				if(arrayList.Count > 0)
				{
					sortNodeArray = arrayList.ToArray();
					sortNode = new SortNode[arrayList.Count];
					for(i=0;i<arrayList.Count;i++)
					{
							sortNode[i] = (SortNode)sortNodeArray [i];
					}
				}
			}
	
			return sortNode;
		}
	}
}
