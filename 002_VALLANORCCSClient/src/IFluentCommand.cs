using VALLANOR.CCS.Client.Entities;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    /// <summary>
    /// Every builder method returns the same command type, so query elements can be chained or
    /// added conditionally before QueryAsync or FormatQueryString runs.
    /// </summary>
    public interface IFluentCommand<TEntity> where TEntity : CCSEntityBase
    {
        /// <summary>
        /// Includes a navigation property in the result.
        /// </summary>
        /// <typeparam name="TProperty">The type of the property.</typeparam>
        /// <param name="expression">The property expression.</param>
        /// <remarks>
        /// The type of the returned object is still IFluentCommand so adding
        /// query elements are optional and can be conditional.
        /// </remarks>
        IFluentCommand<TEntity> Expand<TProperty>(System.Linq.Expressions.Expression<System.Func<TEntity, TProperty>> expression);

        /// <summary>
        /// Includes any navigation property in the result.
        /// </summary>
        /// <param name="name">Name of the navigation property.</param>
        /// <remarks>
        /// The type of the returned object is still IFluentCommand so adding
        /// query elements are optional and can be conditional.
        /// </remarks>
        IFluentCommand<TEntity> Expand(string name);

        /// <summary>
        /// Overload taking a FluentExpandOptions value; the names in EntityExpandOptions are plain
        /// strings and suit the string overloads instead.
        /// </summary>
        IFluentCommand<TEntity> Expand(FluentExpandOptions expandOptions);

        /// <summary>
        /// Includes any navigation properties in the result.
        /// </summary>
        /// <param name="names">Names of the navigation properties.</param>
        /// <remarks>
        /// The type of the returned object is still IFluentCommand so adding
        /// query elements are optional and can be conditional.
        /// </remarks>
        IFluentCommand<TEntity> Expand(string[] names);

        /// <summary>
        /// Limits the number of results that are returned from a query.
        /// </summary>
        /// <param name="top">The maximum number of records to return.</param>
        /// <remarks>
        /// The type of the returned object is still IFluentCommand so adding
        /// query elements are optional and can be conditional.
        /// </remarks>
        IFluentCommand<TEntity> Top(int? top);


        /// <summary>
        /// Add a filter to the current table/entity set.
        /// <remarks>
        /// </summary>
        /// <param name="filter">The filter using odata format. No need to escape characters manually, this has already
        /// been taken care of by the FluentCommand. </param>
        /// to be used directly without any rewrites from the client
        /// <example>
        ///     cli.FluentCommand<Person>().FilterBy("CCCIN eq '1321321'")
        /// </example>
        /// </remarks>
        /// 
        IFluentCommand<TEntity> FilterBy(string filter);

        /// <summary>
        /// Add a filter to the current table/entity set using the <see cref="DatFilter" />. this
        /// is the preferred and most accurate way to provide filtering 
        /// <remarks>
        /// </summary>
        /// <param name="filter">The filter using <see cref="DataFilter"/> object format. No need to escape characters manually, this has already
        /// been taken care of by the FluentCommand and lets the client use native
        /// .NET naming without having to rewrite the query</param>
        /// <example>
        ///     cli.FluentCommand<Person> .Filter(new DataFilter{Field="CCCIN const brackets",
        ///                                      Value = "132321321",
        ///                                      Operator= DataFilterOperators.Equals})
        /// </example>
        /// </remarks>
        IFluentCommand<TEntity> FilterBy(DataFilter filter);

        /// <summary>
        /// Use pagination when querying data form the server. The domain server
        /// might have a default pagination setting and this will accommodate that setting. 
        /// The default value of true as this will ensure that all valid from the domain are being returned to the 
        /// consumer. If the setting on the domain or site forces pagination, then pagination will be 
        /// implicitly set to true
        /// </summary>
        /// <param name="usePagination">Sets the pugination setting for this request</param>
        IFluentCommand<TEntity> UsePagination(bool usePagination = true);

        /// <summary>
        /// Submits a query to the operation with the appropriate formatting 
        /// </summary>
        /// <returns>An enumerable of <typeparamref name="TEntity"/></returns>
        Task<IEnumerable<TEntity>> QueryAsync();

        /// <summary>
        /// Formats the current FluentCommand into the appropriate OData output 
        /// </summary>
        /// <returns>The OData command as a string. </returns>
        string FormatQueryString();

    }
}
