/*
 * Turns a filter object into OData filter text or a query string by reflecting over its public
 * properties that carry DataFilterAttribute, skipping null or blank values. GetProperties supplies
 * attribute and value pairs, both renderers sort them by the attribute's Order, and ParseValue and
 * ParseOperator shape each term. Subclasses add attributed properties, and the two declared here
 * sort ahead of any with a higher Order.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;

namespace VALLANOR.CCS.Client
{
    public abstract class DataFilter
    {
        /// <summary>
        /// Order -2 and -1 put providerID, then serviceID, ahead of properties with a higher Order,
        /// so ProviderId "P1" and ServiceId "S1" give "providerID eq 'P1' and serviceID eq 'S1'".
        /// </summary>
        [DataFilter("providerID", Order = -2)]        
        public string ProviderId { get; set; }

        [DataFilter("serviceID", Order = -1)]        
        public string ServiceId { get; set; }

        public virtual string ToODataFilterString()
        {
            var props = GetProperties()
                .OrderBy(p => p.Item1.Order)
                .ToList();

            var groupFilter = new List<string>();
            // GroupBy keeps the order in which keys first appear in the sorted list, so groups
            // come out in Order sequence.
            var groups = props.GroupBy(p => p.Item1.GroupKey);

            foreach (var group in groups)
            {
                // Only a named group with two or more members is wrapped in parentheses and uses
                // each attribute's own operator; a lone or unnamed item is written with eq.
                if (!string.IsNullOrWhiteSpace(group.Key) && group.Count() > 1)
                {
                    string groupFilterStr = "(" + string.Join(" and ", group.Select(p => GenerateFilter(p.Item1.Name, p.Item1.Operator, p.Item2))) + ")";

                    groupFilter.Add(groupFilterStr);
                }
                else
                {
                    foreach (var item in group)
                    {
                        groupFilter.Add(GenerateFilter(item.Item1.Name, DataFilterOperators.Equals, item.Item2));
                    }
                }
            }

            // Returns null rather than an empty string when no property had a usable value.
            return groupFilter.Any() ? string.Join(" and ", groupFilter) : null;
        }

        public virtual string ToQueryString()
        {
            // Each term is name=quoted value, giving for example providerID='P1'&serviceID='S1'.
            var props = GetProperties()
                   .OrderBy(p => p.Item1.Order)
                   .ToList()
                   .Select(p => p.Item1.Name + "=" + ParseValue(p.Item2));

            return props.Any() ? string.Join("&", props) : null;
        }

        protected string ParseOperator(DataFilterOperators op)
        {
            switch (op)
            {
                case DataFilterOperators.LessAndEquals:
                    return "le";

                case DataFilterOperators.GreaterAndEquals:
                    return "ge";

                default:
                    return "eq";
            }
        }

        protected string ParseValue(object data)
        {            
            if (data is DateTime)
            {
                return string.Format("'{0:yyyy-MM-dd}'", (DateTime)data);
            }

            if (data is bool)
            {
                return ((bool)data) ? "true" : "false";
            }

            // Other values are single-quoted with inner quotes doubled, so it's becomes 'it''s';
            // dates above keep only the yyyy-MM-dd part and booleans stay unquoted.
            return string.Format("'{0}'", Convert.ToString(data)?.Replace("'", "''"));
        }

        protected virtual IEnumerable<Tuple<DataFilterAttribute, object>> GetProperties(bool excludeNullValues = true)
        {
            var entityType = GetType();
            var properties = entityType.GetProperties();
            foreach (var prop in properties)
            {
                var attribute = prop.GetCustomAttribute<DataFilterAttribute>();
                if (attribute != null)
                {
                    var value = prop.GetValue(this);                    
                    // With the default excludeNullValues, values failing IsValidValue are dropped;
                    // the sequence is lazy, so values are read only when it is enumerated.
                    if (!excludeNullValues || IsValidValue(value))
                    {
                        yield return Tuple.Create(attribute, value);
                    }
                }
            }
        }

        /// <summary>
        /// Null and whitespace-only strings count as missing; any other value, including false and
        /// 0, is kept.
        /// </summary>
        protected virtual bool IsValidValue(object value)
        {
            if (value == null)
            {
                return false;
            }

            if (value is string)
            {
                return !string.IsNullOrWhiteSpace((string)value);
            }

            return true;
        }

        protected virtual string GenerateFilter(string name, DataFilterOperators op, object value)
        {
            return string.Format("{0} {1} {2}", name, ParseOperator(op), ParseValue(value));
        }

        public static T Create<T>() where T : DataFilter, new()
        {
            return new T();
        }
    }
}
