/*
 * Groups constant path strings for related data under one name each.
 */
namespace VALLANOR.CCS.Client
{
    public static class EntityExpandOptions
    {
        public struct SessionSubsidy
        {
            public const string SessionOfCares = "SessionOfCares";
            /// <summary>
            /// A slash-separated path that reaches Entitlements through SessionOfCares.
            /// </summary>
            public const string Entitlements = "SessionOfCares/Entitlements";
        } 
    }
}
