/*
 * Looks up the access token stored in SimpleCache under the shared key, returning null when none
 * is cached.
 */
namespace VALLANOR.CCS.Client
{
 public static class AccessTokenHelper
 {
  const string AccessTokenCacheKey = "access_token";
  public static string RequestAccessToken(CCSServiceConfiguration settings)
  {
   return SimpleCache.GetCacheOrNull<string>(AccessTokenCacheKey);
  }
 }
}
