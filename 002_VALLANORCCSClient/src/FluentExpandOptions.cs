/*
 * Collects expand names and renders them as one comma-separated string; a plain string converts
 * implicitly by splitting on commas.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace VALLANOR.CCS.Client
{
    public class FluentExpandOptions
    {
        protected IList<string> ExpandOptions { get; } = new List<string>();
        public static FluentExpandOptions Create()
        {
            return new FluentExpandOptions();
        }

        public FluentExpandOptions To(params string[] expand)
        {
            if (expand != null)
            {
                // Null arrays and blank entries are skipped, duplicates are kept and text is not
                // trimmed, so "a, b" yields "a" and " b".
                foreach (var s in expand.Where(s => !string.IsNullOrWhiteSpace(s)))
                {
                    ExpandOptions.Add(s);
                }
            }
            
            return this;
        }

        public override string ToString()
        {
            return string.Join(",", ExpandOptions);
        }

        public static implicit operator FluentExpandOptions(string options)
        {
            return FluentExpandOptions.Create().To(options?.Split(','));
        }        
    }
}
