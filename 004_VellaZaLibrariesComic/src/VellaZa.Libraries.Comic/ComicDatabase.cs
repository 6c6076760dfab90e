using System.Collections.Generic;
using System.Xml.Serialization;

namespace VellaZa.Libraries.Comic
{
    /// <summary>
    /// One definitions file: its header (name, release number, publisher, news and changelog) and
    /// its comic definitions.
    /// </summary>
    [XmlRoot("Comics")]
    public class ComicDatabase
    {
        [XmlAttribute()]
        public string Name { get; set; } = "";

        /// <summary>
        /// The release number of the database. A higher number is a newer release.
        /// </summary>
        [XmlAttribute()]
        public int Version { get; set; }

        [XmlAttribute()]
        public string PublisherName { get; set; } = "";

        [XmlAttribute()]
        public string PublisherUrl { get; set; } = "";

        /// <summary>
        /// Where new releases of the database are published.
        /// </summary>
        [XmlAttribute()]
        public string PublishUrl { get; set; } = "";

        /// <summary>
        /// News text. Each line that starts with '|' is shown indented.
        /// </summary>
        public string News { get; set; } = "";

        public string Changelog { get; set; } = "";

        public List<Definition> Definitions { get; set; } = new List<Definition>();
    }
}
