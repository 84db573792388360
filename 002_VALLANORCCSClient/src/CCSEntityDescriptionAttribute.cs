using System;


namespace VALLANOR.CCS.Client
{
 /// <summary>
 /// Maps an entity class to the service resource it is read from and posted to.
 /// </summary>
 public class CCSEntityDescriptionAttribute:Attribute
 {
  public string  Name { get;}
  /// <summary>
  /// Used as the base request path. GetEntitiesAsync appends "?" and the query string, and batch
  /// posts append "/$batch".
  /// </summary>
  public string Endpoint { get; set; }

  public CCSEntityDescriptionAttribute(string name)
  {
   Name = name;
  }
 }
}
