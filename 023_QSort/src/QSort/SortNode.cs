/*
 * Holds one sort key (int, long, double or string) plus a position, and orders nodes through
 * overloaded comparison operators. A key counts as set when it differs from -1 for numbers or from
 * null for the string; the constructor leaves every key unset. The relational operators let the
 * left node's first set key, in the order int, long, double, string, choose which field pair is
 * compared, and fall back to the right node's keys when the left has none. Equality compares all
 * keys together, and Equals forwards to it.
 */
using System;

namespace QSort
{
  public class SortNode
  {

    //data memebers

    private string stringKeyValue;
    /// <summary>
    /// The comparison operators test for -1 on each numeric key and for null on the string key to
    /// mean not set.
    /// </summary>
    private int intKeyValue;
    private long longKeyValue;
    private double doubleKeyValue;
    private int position;

    //constructor

    public SortNode()
    {
      // Starting every key at its unset marker means the operators see as set only the keys a
      // caller assigns afterward.
      this.stringKeyValue = null;
      this.intKeyValue = -1;
      this.longKeyValue = -1;
      this.doubleKeyValue = -1;
      this.position = -1;
    }

    //properties

    public int IntegerKeyValue
    {
      get
      {
        return this.intKeyValue;
      }
      set
      {
        this.intKeyValue = value;
      }
    }

    public long LongKeyValue
    {
      get
      {
        return this.longKeyValue;
      }
      set
      {
        this.longKeyValue = value;
      }
    }

    public double DoubleKeyValue
    {
      get
      {
        return this.doubleKeyValue;
      }
      set
      {
        this.doubleKeyValue = value;
      }
    }

    public string StringKeyValue
    {
      get
      {
        return this.stringKeyValue;
      }
      set
      {
        this.stringKeyValue = value;
      }
    }

    public int Position
    {
      get
      {
        return this.position;
      }
      set
      {
        this.position = value;
      }
    }

    //overload operators : >,<,==,>=,<=,!=
    public static bool operator >(SortNode pSortNode1, SortNode pSortNode2)
    {
      // This goes through the overloaded ==, which is true when either side is null, so a null
      // operand makes > false.
      if (pSortNode1 == null || pSortNode2 == null)
        {
          return false;
        }
      // For example, left int 5 and right int 3 compare 5 > 3, which is true.
      if (pSortNode1.IntegerKeyValue != -1)
        {
          return pSortNode1.IntegerKeyValue > pSortNode2.IntegerKeyValue;
        }
      else if (pSortNode1.LongKeyValue != -1)
        {
          return pSortNode1.LongKeyValue > pSortNode2.LongKeyValue;
        }
      else if (pSortNode1.DoubleKeyValue != -1)
        {
          return pSortNode1.DoubleKeyValue > pSortNode2.DoubleKeyValue;
        }
      else if (pSortNode1.StringKeyValue != null)
        {
          // CompareTo ranks a null right string below any string, so a left string against a null
          // right gives true.
          return pSortNode1.StringKeyValue.CompareTo(pSortNode2.StringKeyValue) > 0;
        }
      else if (pSortNode2.IntegerKeyValue != -1)
        {
          // From here the left node has no key set, so the right node's first set key picks the
          // field and the left supplies its marker; for example, left unset and right int 3
          // compares -1 > 3, which is false.
          return pSortNode1.IntegerKeyValue > pSortNode2.IntegerKeyValue;
        }
      else if (pSortNode2.LongKeyValue != -1)
        {
          return pSortNode1.LongKeyValue > pSortNode2.LongKeyValue;
        }
      else if (pSortNode2.DoubleKeyValue != -1)
        {
          return pSortNode1.DoubleKeyValue > pSortNode2.DoubleKeyValue;
        }
      else if (pSortNode2.StringKeyValue != null)
        {
          // string.Compare accepts the null left string and ranks it first, so this branch returns
          // false.
          return string.Compare(pSortNode1.StringKeyValue, pSortNode2.StringKeyValue) > 0;
        }
      // Neither node has a key set, so neither is greater.
      return false;
    }

    /// <summary>
    /// Mirrors &gt; with the same key order and fallbacks; for example, left unset and right string
    /// "a" gives string.Compare(null, "a") &lt; 0, which is true.
    /// </summary>
    public static bool operator <(SortNode pSortNode1, SortNode pSortNode2)
    {
      if (pSortNode1 == null || pSortNode2 == null)
        {
          return false;
        }
      if (pSortNode1.IntegerKeyValue != -1)
        {
          return pSortNode1.IntegerKeyValue < pSortNode2.IntegerKeyValue;
        }
      else if (pSortNode1.LongKeyValue != -1)
        {
          return pSortNode1.LongKeyValue < pSortNode2.LongKeyValue;
        }
      else if (pSortNode1.DoubleKeyValue != -1)
        {
          return pSortNode1.DoubleKeyValue < pSortNode2.DoubleKeyValue;
        }
      else if (pSortNode1.StringKeyValue != null)
        {
          return pSortNode1.StringKeyValue.CompareTo(pSortNode2.StringKeyValue) < 0;
        }

      else if (pSortNode2.IntegerKeyValue != -1)
        {
          return pSortNode1.IntegerKeyValue < pSortNode2.IntegerKeyValue;
        }
      else if (pSortNode2.LongKeyValue != -1)
        {
          return pSortNode1.LongKeyValue < pSortNode2.LongKeyValue;
        }
      else if (pSortNode2.DoubleKeyValue != -1)
        {
          return pSortNode1.DoubleKeyValue < pSortNode2.DoubleKeyValue;
        }
      else if (pSortNode2.StringKeyValue != null)
        {
          return string.Compare(pSortNode1.StringKeyValue, pSortNode2.StringKeyValue) < 0;
        }

        return false;
    }

    public static bool operator >=(SortNode pSortNode1, SortNode pSortNode2)
    {
      // Unlike the strict operators, == compares every key and not only the one that decides
      // ordering.
      return pSortNode1 > pSortNode2 || pSortNode1 == pSortNode2;
    }

    public static bool operator <=(SortNode pSortNode1, SortNode pSortNode2)
    {
      return pSortNode1 < pSortNode2 || pSortNode1 == pSortNode2;
    }

    public static bool operator !=(SortNode pSortNode1, SortNode pSortNode2)
    {
      return !(pSortNode1 == pSortNode2);
    }

    public static bool operator ==(SortNode pSortNode1, SortNode pSortNode2)
    {
      // The casts to object make these null checks compare references instead of recursing into
      // this operator.
      if ((object)pSortNode1 == null && (object)pSortNode2 == null)
        {
          return true;
        }
      else if ((object)pSortNode1 == null && (object)pSortNode2 != null)
        {
          return false;
        }
      else if ((object)pSortNode1 != null && (object)pSortNode2 == null)
        {
          return false;
        }
      else if ((object)pSortNode1.StringKeyValue != null && (object)pSortNode2.StringKeyValue != null)
        {
          // When both strings are set, all four keys must match, so equal int keys with different
          // strings are unequal.
          return pSortNode1.IntegerKeyValue == pSortNode2.IntegerKeyValue &&
            pSortNode1.LongKeyValue == pSortNode2.LongKeyValue &&
            pSortNode1.DoubleKeyValue == pSortNode2.DoubleKeyValue &&
              pSortNode1.StringKeyValue.CompareTo(pSortNode2.StringKeyValue) == 0;
        }
      else if ((object)pSortNode1.StringKeyValue == null && (object)pSortNode2.StringKeyValue == null)
        {
          // When both strings are null, only the numeric keys count, so two freshly constructed
          // nodes are equal.
          return pSortNode1.IntegerKeyValue == pSortNode2.IntegerKeyValue &&
            pSortNode1.LongKeyValue == pSortNode2.LongKeyValue &&
              pSortNode1.DoubleKeyValue == pSortNode2.DoubleKeyValue;
        }
      // One node has a string key and the other does not.
      return false;
    }

    public override bool Equals(object pSortNode)
    {
      // The as cast turns a non-SortNode argument into null, and because this is never null, ==
      // then returns false.
      return this == (pSortNode as SortNode);
    }

    public override int GetHashCode()
    {
      // The hash comes from the inherited object implementation and not from the key fields.
      return base.GetHashCode();
    }
  }
}
