/*
 * Creates a FluentCommand bound to the given client, exposing the internal builder only through
 * its interface.
 */
namespace VALLANOR.CCS.Client
{
  using VALLANOR.CCS.Client.Entities;

  public static class FluentCommandFactory
  {
    public static IFluentCommand<TEntity> CreateInstance<TEntity>(ClientBase client) where TEntity : CCSEntityBase
    {
      return new FluentCommand<TEntity>(client);
    }
  }
}
