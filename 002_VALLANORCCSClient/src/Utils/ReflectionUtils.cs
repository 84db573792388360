using System;
using System.Linq.Expressions;
using System.Reflection;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Utils
{
    internal static class ReflectionUtils
    {
        /// <summary>
        /// The JSON name of the property an expression such as p => p.SupportingDocuments selects:
        /// its JsonProperty name, or the property name when it has none.
        /// </summary>
        public static string GetJsonPropertyNameFromExpression<TEntity, TProperty>(Expression<Func<TEntity, TProperty>> expression)
        {
            var body = expression.Body is UnaryExpression unary ? unary.Operand : expression.Body;
            if (!(body is MemberExpression memberExpression))
            {
                throw new ArgumentException("The expression must select a property.", nameof(expression));
            }

            var member = memberExpression.Member;
            return member.GetCustomAttribute<JsonPropertyAttribute>()?.PropertyName ?? member.Name;
        }
    }
}
