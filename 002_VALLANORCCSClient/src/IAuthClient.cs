using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    /// <summary>
    /// The returned string goes into a Bearer authorization header when authentication is enabled.
    /// </summary>
    public interface IAuthClient
    {
        /// <summary>
        /// This method returns the access token to be used with the c.a.r.e.s service
        /// </summary>
        /// <returns>An encoded jwt token ready to be used as a Bearer token if the site/cluster has authentication enabled </returns>
        Task<string> GetAccessTokenAsync();
    }
}
