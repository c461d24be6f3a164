namespace GalteZa.DLCoreEngineCs.Web
{
    /// <summary>
    /// Names are sent as upper-case method names, matching the HTTP standard.
    /// </summary>
    public enum HttpVerb
    {
        GET,
        POST,
        PUT,
        DELETE
    }
}
