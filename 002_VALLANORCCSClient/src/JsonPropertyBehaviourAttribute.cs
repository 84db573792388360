/*
 * Marks a class or property with its JSON read/write behaviour, whether it may serve as a filter
 * (true by default), and whether to omit it when null or empty (false by default). Default is one
 * shared ReadWrite instance with those defaults.
 */
namespace VALLANOR.CCS.Client
{
 using System;

 [AttributeUsage(AttributeTargets.Class | AttributeTargets.Property)]
 public sealed class JsonPropertyBehaviourAttribute : Attribute
 {
  public static readonly JsonPropertyBehaviourAttribute Default = new JsonPropertyBehaviourAttribute(JsonPropertyBehaviours.ReadWrite);

  public bool IsFilter { get; private set; }

  public JsonPropertyBehaviours Behaviour { get; set; }

  public bool IgnoreIfNullOrEmpty { get; private set; }

  public JsonPropertyBehaviourAttribute(JsonPropertyBehaviours behaviour, bool isFilter = true, bool ignoreIfNullOfEmpty = false)
  {
   this.Behaviour = behaviour;
   this.IsFilter = isFilter;
   this.IgnoreIfNullOrEmpty = ignoreIfNullOfEmpty;
  }
 }
}
