namespace VellaZa.Libraries.Comic
{
    /// <summary>
    /// Network and download settings that the host sets on Comics.Settings.
    /// </summary>
    public class ComicSettings
    {
        /// <summary>
        /// Seconds after a successful check during which a comic is not fetched again. 0 turns the
        /// cache off.
        /// </summary>
        public int CacheDuration { get; set; }

        /// <summary>
        /// Size in bytes of the buffer that pages and images are read with.
        /// </summary>
        public int NetworkReadBuffer { get; set; } = 4096;

        /// <summary>
        /// Timeout of an image request in milliseconds.
        /// </summary>
        public int NetworkTimeout { get; set; } = 30000;

        public bool NetworkPipelined { get; set; } = true;

        public bool DeleteImageAfterDownload { get; set; }

        /// <summary>
        /// The host's temporary file for the image on screen.
        /// </summary>
        public string ImageFilename { get; set; } = "";
    }
}
