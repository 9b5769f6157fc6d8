/*
 * Reads FilesForCache.txt from the working directory, builds one FileCache per listed file, and
 * sends each caller request to the cache whose file name matches. The constructor fills parallel
 * arrays (name, path, assembly, class, index names) that share one position per file, and
 * cacheFile turns position i into mFileCaches[i]. Each public method first resolves the name
 * through getFilePosition, a case-insensitive scan. When no name matches, the getters return null
 * and the other calls do nothing. The user name is put into paths while caching, so it is set
 * before any entry is read.
 */
using System;
using System.IO;
using CacheBuilder;
using QSort;

namespace ApplicationFileCache
{
	public class FileCaches
	{
		private string mVersion;
		private string mUpdateTime;
		private string mUser;
		private int mNumberOfFiles;
		private string [] mFiles;
		private string [] mAssemblies;
		private string [] mClasses;
		private string [] mPaths;
		/// <summary>
		/// Index names per file, taken from the fifth field split on '~'; e.g. "Id~Name" gives
		/// {"Id", "Name"}.
		/// </summary>
		private string [][] mIndices;
		private FileCache [] mFileCaches;

		/// <summary>
		/// Leaves the count at zero and the arrays null, so getFilePosition returns -1 for every
		/// name.
		/// </summary>
		public FileCaches()
		{
		}

		public string User
		{
			get
			{
				return mUser;
			}
			set
			{
				mUser = value;
			}
		}

		public string UpdateTime
		{
			get
			{
				return mUpdateTime;
			}
			set
			{
				mUpdateTime = value;
			}
		}

		public string	Version
		{
			get
			{
				return mVersion;
			}
			set
			{
				mVersion = value;
			}
		}

		/// <summary>
		/// Expects a count line, then lines like "Orders|data/$User$/o.dat|Asm|Cls|Id~Name": name,
		/// path, assembly, class, then '~'-separated index names.
		/// </summary>
		public FileCaches(string pUser, string pVersion, string pUpdateTime)
		{
			StreamReader aReader = new StreamReader("FilesForCache.txt");
			string buffer;
			string [] parsedBuffer;
			int i;
			char [] parseVar = {'|'}, parseIndex = {'~'};

			mUser = pUser;
			mVersion = pVersion;
			mUpdateTime = pUpdateTime;

			buffer = aReader.ReadLine();

			// Skips every line holding a '#', including a comment line starting with one.
			while(buffer.IndexOf("#")>= 0)
				buffer = aReader.ReadLine();
	
			buffer = removeComments(buffer);
			// The '#' tail is cut first, and int.Parse accepts the surrounding spaces that remain,
			// so "5 # files" gives 5.
			mNumberOfFiles = int.Parse(buffer);

			mFiles = new string[mNumberOfFiles];
			mPaths = new string[mNumberOfFiles];
			mAssemblies = new string[mNumberOfFiles];
			mClasses = new string[mNumberOfFiles];
			mIndices = new string[mNumberOfFiles][];
			mFileCaches = new FileCache[mNumberOfFiles];

			i = 0;

			// Stops at end of file or once the declared count is filled; lines after that are not
			// read.
			while((buffer = aReader.ReadLine()) != null && i < mNumberOfFiles)
			{
				buffer = removeComments(buffer);
				// Blank or comment-only lines take no slot, so i counts only real entries.
				if( buffer.Length > 0)
				{
					// A line with fewer than five '|' fields throws IndexOutOfRangeException when
					// the missing field is read.
					parsedBuffer = buffer.Split(parseVar);

					mFiles[i] = parsedBuffer[0];
					mPaths[i] = parsedBuffer[1];
					mAssemblies[i] = parsedBuffer[2];
					mClasses[i] = parsedBuffer[3];
					mIndices[i] = parsedBuffer[4].Split(parseIndex);

					// Runs only after all five arrays hold entry i, since cacheFile reads them by
					// that position.
					cacheFile(i);
					i++;
				}
			}

		}

		// provides a means to retrieve the data using file as a reference.
		public ISortable [] getData(string pFileName)
		{
			ISortable [] aSortable = null;
			int i;

			i = getFilePosition(pFileName);

			if(i >= 0)
				aSortable = mFileCaches[i].getData();

			return aSortable;
		}

		// provides a means to retrieve the data using file as a reference.
		public ISortable getData(string pFileName, int pPosition)
		{
			ISortable aSortable = null;
			int i;

			i = getFilePosition(pFileName);

			 if (i >= 0)
				aSortable = mFileCaches[i].getData(pPosition);

			return aSortable;
		}


		// adds the record to the approriate cache.
		public void addRecord(string pFileName, ISortable pSortable)
		{
			int i;

			i = getFilePosition(pFileName);

			if (i >= 0)
				mFileCaches[i].addRecord(pSortable);
		}

		//rebuilds the index on the file for datacache using the field in the sortNode. 
		public void rebuildIndices(string pFileName)
		{
			int i;

			i = getFilePosition(pFileName);

			if (i >= 0)
				mFileCaches[i].rebuildIndices();
		}

		// saves the newly made additions to file system.
		public void save(string pFileName)
		{
			int i;

			i = getFilePosition(pFileName);

			if (i >= 0)
				mFileCaches[i].save();
		}

		public ISortable getData(string pFileName, SortNode pSortNode, string pIndex)
		{
			ISortable aSortable = null;
			int i;

			i = getFilePosition(pFileName);

			if (i >= 0)
				aSortable = mFileCaches[i].getData(pSortNode, pIndex);

			return aSortable;
		}

		// PERFORMS a QSort.StartsWith(SortNode pSortNode) FOR THE CLIENT.
		public ISortable [] findStartsWith(string pFileName, SortNode pSortNode, string pIndex)
		{
			ISortable [] aSortable = null;
			int i;

			i = getFilePosition(pFileName);

			if (i >= 0)
				aSortable = mFileCaches[i].findStartsWith(pSortNode, pIndex);

			return aSortable;

		}

		private void cacheFile(int pFileNumber)
		{
			string path = mPaths[pFileNumber];
			// The user is put into the path before the cache is built; the cache also receives the
			// version and update time given to the constructor.
			path = getCompletePath(path);
			mFileCaches[pFileNumber] = new FileCache(mFiles[pFileNumber], path, 
				mAssemblies[pFileNumber], mClasses[pFileNumber], mUpdateTime, mVersion,
				mIndices[pFileNumber]); 
		}

		//replaces the $User$ with the right username.
		private string getCompletePath(string pPath)
		{
			int i;

			i = pPath.IndexOf("$User$");

			// Replace swaps every "$User$" occurrence, not just the first.
			if(i >= 0)
				pPath = pPath.Replace("$User$", mUser);

			return pPath;
		}

		// removes the comments in text file.
		private string removeComments(string pBuffer)
		{
			int i;
			// Everything from the first '#' on is dropped; a line without one comes back
			// unchanged.
			i = pBuffer.IndexOf("#");
			if(i >= 0)
				pBuffer = pBuffer.Substring(0, i);

			return pBuffer;
		}

		private int getFilePosition(string pFileName)
		{
			int i;

			// Both sides are upper-cased, so "orders" matches "Orders"; with duplicate names the
			// first position wins.
			pFileName = pFileName.ToUpper();

			for(i=0;i<mNumberOfFiles; i++)
			{
				if (pFileName.Equals(mFiles [i].ToUpper()))
				{
					break;
				}
			}

			// The loop reaches mNumberOfFiles only when nothing matched, and that maps to -1.
			if (i >= mNumberOfFiles)
				i = -1;

			return i;
		}


		public int getNumberOfRecords(string pFileName)
		{
			int filePosition = getFilePosition(pFileName);
			return mFileCaches[filePosition].NumberOfRecords;

		}


	}
}
