/*
 * Loads a text file of pipe-separated records into memory, turning each line into an ISortable
 * object of a type found by reflection, and builds one BinaryTree per named index over those
 * objects. The constructor does all the loading: it checks the header against the expected update
 * time and version, parses up to the header's record count, then builds the trees. Lookups by
 * index name go through the matching tree to a SortNode whose Position selects the record in the
 * shared fileData array. Records added with addRecord cannot be found through an index until
 * rebuildIndices runs, and save writes the array back in the same header-plus-lines layout.
 */
using QSort;
using System;
using System.IO;
using System.Reflection;

namespace CacheBuilder
{

	public class FileCache
	{
		#region Members
		private string mVersion;
		private string mUpdateTime;
		private string mPath;
		private string mAssembly;
		private string mType;
		private string mName;
		private int mNumberOfRecords;
		private bool mVersionMismatch;
		/// <summary>
		/// Holds the loaded records at their Position, with spare slots past NumberOfRecords so
		/// addRecord can append without resizing.
		/// </summary>
		private ISortable[] fileData;
		private int mValidRecords;
		private int mInvalidRecords;
		/// <summary>
		/// Only save uses these; loading splits on a fixed '|' character, so changing them alters
		/// what save writes but not what the constructor reads.
		/// </summary>
		public static string FIELD_SEPARATOR = "|";
		public static string RECORD_SEPARATOR = "\n";

		private string[] mIndices;
		/// <summary>
		/// One tree for each entry of mIndices, at the same position, so the result of
		/// getIndexNumber picks the tree.
		/// </summary>
		private BinaryTree[] mBinaryTrees;
		Assembly mobjAssembly;
		#endregion

		#region Properties
		public string Path
		{
			get { return mPath; }
			set { mPath = value; }
		}

		public string Name
		{
			get { return mName; }
			set { mName = value; }
		}

		public string Assembly
		{
			get { return mAssembly; }
			set { mAssembly = value; }
		}

		public string Type
		{
			get { return mType; }
			set { mType = value; }
		}

		public bool VersionMismatch
		{
			get { return mVersionMismatch; }
			set { mVersionMismatch = value; }
		}

		public string UpdateTime
		{
			get { return mUpdateTime; }
			set { mUpdateTime = value; }
		}

		public string Version
		{
			get { return mVersion; }
			set { mVersion = value; }
		}

		public int NumberOfRecords
		{
			get { return mNumberOfRecords; }
		}

		public int ValidRecords
		{
			get { return mValidRecords; }
		}

		public int InvalidRecords
		{
			get { return mInvalidRecords; }
		}
		#endregion

		public FileCache(string pName, string pPath, string pAssembly, string pType, string pUpdateTime, string pVersion, string[] pIndices)
		{
			StreamReader lobjStream = null;
			int i;
			string lstrBuffer;
			string[] lstrSplit;
			char[] lCDArray = { '|' };
			ISortable lobjSortable;
			SortNode[][] lNArray;
			Type objType;

			mName = pName;
			mPath = pPath;
			mAssembly = pAssembly;
			mType = pType;
			mUpdateTime = pUpdateTime;
			mVersion = pVersion;
			mIndices = pIndices;
			mValidRecords = 0;
			mInvalidRecords = 0;
			// Null and empty index lists are both rejected before any file access, because every
			// lookup needs at least one tree.
			if (pIndices == null)
				throw new CacheException("There are no indices specified for file " + mName + ".");

			if (pIndices.Length == 0)
				throw new CacheException("There are no indices specified for file " + mName + ".");

			mBinaryTrees = new BinaryTree[mIndices.Length];

			lNArray = new SortNode[mIndices.Length][];

			try
			{
				lobjStream = new StreamReader(mPath);
			}
			catch (Exception e)
			{
				// If a file named KeyMappings (in any case) cannot be opened, it is recreated by
				// copying KeyMappings.txt from the working directory, after creating the folder
				// named by the path's leading segment. Errors there are only logged, and the
				// CacheException below is thrown only if no stream ended up open.
				try
				{
					if (mName.ToUpper().Equals("KEYMAPPINGS"))
					{
						try
						{
							string loggedId;
							loggedId = getUserId(mPath);
							if (!Directory.Exists(loggedId))
								Directory.CreateDirectory(loggedId);
							File.Copy("KeyMappings.txt", mPath);
							lobjStream = new StreamReader(mPath);

						}
						catch (Exception ex)
						{
							throw ex;
						}
					}
				}
				catch (Exception ex)
				{
					Console.WriteLine(ex);
				}
				Console.WriteLine(e);
				if (lobjStream == null)
					throw new CacheException("Unable to open file " + mName + ": " + e.Message);
			}

			// The header is the first line that has no '#'. It must read as
			// updatetime|version|count.
			lstrBuffer = lobjStream.ReadLine();
			while (lstrBuffer.IndexOf("#") >= 0)
				lstrBuffer = lobjStream.ReadLine();
			lstrBuffer = removeComments(lstrBuffer);
			lstrSplit = lstrBuffer.Split(lCDArray);

			if (lstrSplit.Length >= 3)
			{
				// A null expected update time or version skips that check. A different update time
				// is an error, but a different version only sets VersionMismatch and returns with
				// no records loaded and no trees built.
				if (mUpdateTime != null)
					if (mUpdateTime != lstrSplit[0])
						throw new CacheException("Invalid update time in file " + mName + ". Please download latest file.");
				if (mVersion != null)
					if (mVersion != lstrSplit[1])
					{
						mVersionMismatch = true;
						lobjStream.Close();
						return;
					}

				mNumberOfRecords = int.Parse(lstrSplit[2]);

				for (i = 0; i < mIndices.Length; i++)
					lNArray[i] = new SortNode[mNumberOfRecords];

				// Spare capacity is a tenth of the record count, at least 10 and at most 100: 250
				// records give 25 spare slots (an array of 275), 5 records give 10, and 5000 give
				// 100.
				i = mNumberOfRecords / 10;
				if (i == 0)
					i = 10;
				if (i > 100)
					i = 100;
				fileData = new ISortable[mNumberOfRecords + i];
				i = 0;
				mobjAssembly = System.Reflection.Assembly.LoadWithPartialName(mAssembly);

				// Reading stops once the header's count of valid records is reached, even if lines
				// remain. Blank and comment-only lines are skipped, and a line that fails to parse
				// is counted as invalid without advancing i, so the next good record takes its
				// slot and positions stay contiguous.
				while ((lstrBuffer = lobjStream.ReadLine()) != null)
				{
					if (i >= mNumberOfRecords)
					{
						break;
					}
					lstrBuffer = removeComments(lstrBuffer);
					if (lstrBuffer.Length > 0)
					{
						objType = mobjAssembly.GetType(mAssembly + "." + mType);
						object obj = Activator.CreateInstance(objType);
						lobjSortable = (ISortable)obj;
						try
						{
							lobjSortable.parse(lstrBuffer);
							fileData[i] = lobjSortable;
							// Position must be set before getSortNode, because the nodes copy it
							// and lookups use it to reach the record in fileData.
							lobjSortable.Position = i;
							for (int j = 0; j < mIndices.Length; j++)
								lNArray[j][i] = lobjSortable.getSortNode(mIndices[j]);
							mValidRecords++;
							i++;
						}
						catch (Exception exep)
						{
							Console.WriteLine(exep);
							mInvalidRecords++;
						}
					}
				}

				lobjStream.Close();
				// The count becomes the number of records actually loaded, which can be smaller
				// than the header value; the node arrays are shrunk to match so the trees get no
				// empty entries.
				mNumberOfRecords = i;
				for (i = 0; i < mIndices.Length; i++)
				{
					Array.Resize(ref lNArray[i], mNumberOfRecords);
					mBinaryTrees[i] = new BinaryTree(lNArray[i], true);
				}

			}
			else
				throw new CacheException("Invalid first record in file " + mName);
		}

		/// <summary>
		/// Cuts the text from the first '#' onward, so a line that starts with '#' becomes empty.
		/// </summary>
		private string removeComments(string pBuffer)
		{
			int i = pBuffer.IndexOf("#");
			if (i >= 0)
				pBuffer = pBuffer.Substring(0, i);
			return pBuffer;
		}

		/// <summary>
		/// Overwrites the file with a header holding the current local time as yyyyMMddHHmmss, the
		/// version and the record count, then writes one serialized record per line in position
		/// order.
		/// </summary>
		public void save()
		{
			int i;
			StreamWriter lobjStream = new StreamWriter(mPath, false);
			lobjStream.Write(DateTime.Now.ToString("yyyyMMddHHmmss") + FIELD_SEPARATOR);
			lobjStream.Write(mVersion + FIELD_SEPARATOR);
			lobjStream.Write(mNumberOfRecords + RECORD_SEPARATOR);
			for (i = 0; i < mNumberOfRecords; i++)
				lobjStream.Write(fileData[i].serialize() + RECORD_SEPARATOR);
			lobjStream.Close();
		}

		/// <summary>
		/// Rebuilds every tree from the first NumberOfRecords entries of fileData; call it after
		/// addRecord, or after changing a record's key fields, because the trees otherwise stay as
		/// they were built.
		/// </summary>
		public void rebuildIndices()
		{
			int i, j;
			SortNode[][] lNArray = new SortNode[mIndices.Length][];

			for (j = 0; j < mIndices.Length; j++)
				lNArray[j] = new SortNode[mNumberOfRecords];

			for (i = 0; i < mNumberOfRecords; i++)
			{
				for (j = 0; j < mIndices.Length; j++)
					lNArray[j][i] = fileData[i].getSortNode(mIndices[j]);
			}
			for (j = 0; j < mIndices.Length; j++)
				mBinaryTrees[j] = new BinaryTree(lNArray[j], true);
		}

		/// <summary>
		/// Appends at the next position only while spare slots remain; once fileData is full the
		/// record is dropped without notice. ValidRecords and the trees are left unchanged.
		/// </summary>
		public void addRecord(ISortable pSortable)
		{
			if (mNumberOfRecords < fileData.Length)
			{
				pSortable.Position = mNumberOfRecords;
				fileData[mNumberOfRecords++] = pSortable;
			}
		}

		public ISortable getData(int pPosition)
		{
			ISortable lobjSortable = null;
			// Positions outside 0..NumberOfRecords-1 give null, and that includes the spare slots.
			if (pPosition < mNumberOfRecords && pPosition >= 0)
				lobjSortable = fileData[pPosition];
			return lobjSortable;
		}

		public ISortable getData(SortNode pSortNode, string pIndex)
		{
			ISortable lobjSortable = null;
			// Returns null when the index name is unknown or the tree finds no node; the Position
			// of the found node maps it back to fileData.
			int index = getIndexNumber(pIndex);
			if (index >= 0)
			{
				SortNode fndNode;
				fndNode = mBinaryTrees[index].find(pSortNode);
				if (fndNode != null)
					lobjSortable = fileData[fndNode.Position];
			}
			return lobjSortable;
		}

		public ISortable[] getData()
		{
			// Returns the backing array itself, spare null slots included, so callers can see and
			// change the cache's own records.
			return fileData;
		}

		public ISortable[] findStartsWith(SortNode pSortNode, string pIndex)
		{
			int index, i;
			ISortable[] lSortable = null;

			index = getIndexNumber(pIndex);
			if (index >= 0)
			{
				SortNode[] fndNode;

				fndNode = mBinaryTrees[index].findStartsWith(pSortNode);
				// Null is returned both for an unknown index and when nothing matches; otherwise
				// the results follow the order of the nodes the tree returns.
				if (fndNode != null)
					if (fndNode.Length > 0)
						if (fndNode.Length > 0)
						{
							lSortable = new ISortable[fndNode.Length];
							for (i = 0; i < fndNode.Length; i++)
								lSortable[i] = fileData[fndNode[i].Position];
						}
				return lSortable;
			}
			return lSortable;
		}

		private int getIndexNumber(string pIndex)
		{
			int i;

			// Matches the index names case-insensitively by linear search: with indices
			// {"Id","KeyStroke"}, "keystroke" gives 1 and "name" gives -1.
			pIndex = pIndex.ToUpper();
			for (i = 0; i < mIndices.Length; i++)
				if (mIndices[i].ToUpper().Equals(pIndex))
					break;

			if (i >= mIndices.Length)
				i = -1;
			return i;
		}

		/// <summary>
		/// Computes the user id from the leading directory of the given path.
		/// </summary>
		/// <returns></returns>
		private string getUserId(string pPath)
		{
			int i;
			string loggedId = "";
			// For u123\KeyMappings.txt this gives u123; a path with no backslash, or one that
			// starts with a backslash, gives an empty string.
			i = pPath.IndexOf("\\");
			if (i > 0)
				loggedId = pPath.Substring(0, i);
			return loggedId;
		}
	}
}
