/*
 * Property attribute naming a filter field and its operator, Equals by default. It also holds an
 * Order value defaulting to 1 and an optional group key.
 */
namespace VALLANOR.CCS.Client
{
 using System;

 [AttributeUsage(AttributeTargets.Property)]
 public class DataFilterAttribute : Attribute
 {
  public string Name { get; }

  public DataFilterOperators Operator { get; }

  public int Order { get; set; } = 1;

  public string GroupKey { get; }

  public DataFilterAttribute(string name) : this(name, DataFilterOperators.Equals, null)
  {
  }

  public DataFilterAttribute(string name, DataFilterOperators op) : this(name, op, null)
  {
  }

  public DataFilterAttribute(string name, DataFilterOperators op, string groupKey)
  {
   Name = name;
   Operator = op;
   GroupKey = groupKey;
  }

  /// <summary>
  /// A default attribute named "Status" yields "Status Equals - O:1 G:"; Trim only strips outer
  /// whitespace.
  /// </summary>
  public override string ToString()
  {
   return $"{Name} {Operator} - O:{Order} G:{GroupKey}".Trim();
  }
 }
}
