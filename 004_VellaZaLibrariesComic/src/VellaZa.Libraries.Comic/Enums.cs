namespace VellaZa.Libraries.Comic
{
    /// <summary>
    /// How a strip's image URL is turned into its version text: Full uses the URL's path and
    /// query, Filename only the file name without its extension.
    /// </summary>
    public enum VersionMode
    {
        Full,
        Filename
    }

    public enum Genre
    {
        Miscellaneous
    }

    /// <summary>
    /// The age rating of a comic. The stored text is the member name (see Ratings).
    /// </summary>
    public enum Rating
    {
        Unknown,
        Everyone,
        Teen,
        Adult
    }

    /// <summary>
    /// Which attribute of the strip's element gives its caption text.
    /// </summary>
    public enum AltText
    {
        None,
        Alt,
        Title
    }

    /// <summary>
    /// Severity of a DebugLog entry. The values are those of the host's own log types, so a
    /// handler can pass them on as they are.
    /// </summary>
    public enum LogType
    {
        Information = 0,
        Warning = 2,
        Fatal = 3
    }

    /// <summary>
    /// The step a DeveloperLog entry comes from; the type of its data depends on the step.
    /// </summary>
    public enum DevelopersLogType
    {
        None,
        Started,
        GetDefinition,
        AddDefinition,
        ComicDefinitions,
        ComicDefinitionsAreNull,
        DownloadFile,
        GetImageUrlsData,
        GetProvidersListWithXMLNode,
        NavigationalDebug,
        ParseImageUrls,
        RunScript,
        RedirectUrl,
        RedirectUrlMatch,
        RedirectUrls,
        RedirectUrlsMatch,
        RedirectUrlsMatches,
        ImageFiles,
        ImageFilesMatch,
        ImageFilesMatches
    }
}
