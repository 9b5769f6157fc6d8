/*
 * Records implementing this parse and serialize text and return a SortNode key for an index.
 */
namespace QSort
{
  public interface ISortable
  {
    int Position
    {
      get;
      set;
    }

    SortNode getSortNode(string pIndex);

    string RecordSeparator
    {
      get;
    }

    string FieldSeparator
    {
      get;
    }

    void parse(string pBuffer);

    string serialize();
  }
}
