using System.Xml.Serialization;

namespace VellaZa.Libraries.Comic
{
    /// <summary>
    /// What is kept of one comic between runs, by comic name: the version of the last strip
    /// seen, whether it is unread, the favourite flag, the bookmarked archive strip, and the
    /// page the website navigation (previous/next) last reached.
    /// </summary>
    public class Version
    {
        public Version()
        {
        }

        public Version(string name)
        {
            Name = name;
        }

        [XmlAttribute()]
        public string Name { get; set; } = "";

        /// <summary>
        /// The version text of the latest strip, as Definition.Version holds it. Empty means none.
        /// </summary>
        [XmlAttribute()]
        public string ComicVersion { get; set; } = "";

        /// <summary>
        /// The URL of the web page that the previous/next navigation last downloaded from, or null
        /// to start again from the latest page.
        /// </summary>
        [XmlAttribute()]
        public string ComicWebVersion { get; set; }

        [XmlAttribute()]
        public bool IsNew { get; set; }

        [XmlAttribute()]
        public bool IsFavourite { get; set; }

        [XmlAttribute()]
        public string BookmarkedStrip { get; set; }
    }
}
