/*
 * Chained builder that gathers OData options and then runs the query through ClientBase. Each
 * setter returns the same instance, so state builds up across calls. Expand appends names, while
 * FilterBy, Top and UsePagination replace earlier values. QueryAsync formats the query string and
 * calls either GetEntitiesAsync, or GetEntitiesPaginatedAsync when pagination is on. In paginated
 * mode Top becomes the page size instead of a $top option.
 */
namespace VALLANOR.CCS.Client
{
 using System;
 using System.Collections.Generic;
 using System.Linq;
 using System.Linq.Expressions;
 using System.Threading.Tasks;
 using VALLANOR.CCS.Client.Entities;
 using VALLANOR.CCS.Client.Utils;

 internal class FluentCommand<TEntity> : IFluentCommand<TEntity> where TEntity : CCSEntityBase
 {
  private List<string> _expandAssociations = new List<string>();

  private string _filterBy;

  private int? _top;

  private readonly ClientBase _client;

  private bool _usePagination;

  public FluentCommand()
  {
  }

  public FluentCommand(ClientBase client)
  {
   _client = client;
  }

  public IFluentCommand<TEntity> Expand<TProperty>(Expression<Func<TEntity, TProperty>> expression)
  {
   this.Expand(ReflectionUtils.GetJsonPropertyNameFromExpression(expression));

   return this;
  }

  public IFluentCommand<TEntity> Expand(string name)
  {
   if (!string.IsNullOrEmpty(name))
   {
    // "A, B" is stored as "A" and "B".
    _expandAssociations.AddRange(name.Split(',').Select(n => n.Trim()));
   }

   return this;
  }

  public IFluentCommand<TEntity> FilterBy(string filter)
  {
   _filterBy = filter;

   return this;
  }

  public IFluentCommand<TEntity> Top(int? top)
  {
   _top = top;

   return this;
  }

  public IFluentCommand<TEntity> UsePagination(bool usePagination = true)
  {
   _usePagination = usePagination;

   return this;
  }

  private void CheckExpandAssociations()
  {
   // Drops repeated and blank names, so repeated Expand calls produce each association once.
   _expandAssociations = _expandAssociations.Distinct().Where(e => !string.IsNullOrWhiteSpace(e)).ToList();
  }

  /// <summary>
  /// Top(5), Expand("A,B") and FilterBy("x eq 1") give "$top=5&amp;$expand=A,B&amp;$filter=x eq 1".
  /// With pagination on, $top is left out.
  /// </summary>
  public string FormatQueryString()
  {
   var parts = new List<string>();
   if (_top.HasValue && !_usePagination)
   {
    parts.Add($"$top={_top}");
   }

   CheckExpandAssociations();

   if (_expandAssociations.Any())
   {
    parts.Add("$expand=" + String.Join(",", _expandAssociations));
   }

   if (!string.IsNullOrEmpty(_filterBy))
   {
    parts.Add("$filter=" + _filterBy);
   }

   return String.Join("&", parts);
  }

  public Task<IEnumerable<TEntity>> QueryAsync()
  {
   var queryString = this.FormatQueryString();
   if (!_usePagination)
   {
    return _client.GetEntitiesAsync<TEntity>(queryString);
   }

   // With no Top set, pages hold 100 records.
   return _client.GetEntitiesPaginatedAsync<TEntity>(queryString, _top ?? 100);
  }

  public IFluentCommand<TEntity> Expand(string[] names)
  {
   if (names == null || !names.Any())
   {
    return this;
   }

   return Expand(string.Join(",", names));
  }

  public IFluentCommand<TEntity> FilterBy(DataFilter filter)
  {
   return FilterBy(filter?.ToODataFilterString());
  }

  public IFluentCommand<TEntity> Expand(FluentExpandOptions expandOptions)
  {
   // Names are not trimmed here, unlike the string overload; blank entries are removed later by
   // CheckExpandAssociations.
   _expandAssociations.AddRange(expandOptions?.ToString().Split(',') ?? Enumerable.Empty<string>());
   return this;
  }
 }
}
