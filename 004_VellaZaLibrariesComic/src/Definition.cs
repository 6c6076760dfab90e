/*
 * Describes one web comic as a set of regex patterns and index strings, and uses them to find,
 * version and download its current strip. GetComicLatestUrl, GetPreviousComicUrl and
 * GetNextComicUrl can first pick a page from the links of a starting page by a redirect pattern.
 * They then collect absolute image URLs from that page through ParseLink and pick one by the
 * ComicImage pattern and index. CheckForUpdate and Download turn the chosen URL into a version
 * string with ProcessImageUrlForVersioning. CheckForUpdate compares that string with the parent's
 * stored version, and Download writes the image to disk through DownloadFileWithProgress. Lookups,
 * downloads and writes to Version or IsFavourite all go through the owning Comics object, so
 * Parent has to be set first.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Net;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Web;
using System.Xml.Serialization;
using HtmlAgilityPack;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using File = VellaZa.Libraries.Comic.Utility.File;
using Path = VellaZa.Libraries.Comic.Utility.Path;

namespace VellaZa.Libraries.Comic
{

    /// <summary>
    /// The public properties marked XmlAttribute make the definition serializable with
    /// XmlSerializer, which builds it through the parameterless constructor. Neither constructor
    /// sets Parent. Both start every string field as an empty string rather than null, and the
    /// Length checks throughout the class rely on that.
    /// </summary>
    public class Definition
    {
        //The parent Comic class that owns this comic definition
        private Comics _parent;

        /// <summary>
        /// Receives the message of the last failed transfer, passed by ref from Download into
        /// DownloadFileWithProgress. Nothing clears it on success, so it can still hold an older
        /// error.
        /// </summary>
        private string _lastError;

        /// <summary>
        /// Key used with Parent.GetVersionByName to find the stored version and favourite record.
        /// Write it only through Name so the OS-friendly copy stays in step.
        /// </summary>
        private string _name;
        private string _nameOsFriendly;
        /// <summary>
        /// Version string derived from an image URL by ProcessImageUrlForVersioning.
        /// CheckForUpdate, Download and MarkAsRead write this field directly, which leaves the
        /// parent's stored record alone; only the Version property setter updates that record.
        /// </summary>
        private string _version;
        /// <summary>
        /// Full builds the version from the URL's whole path and query; any other mode uses only
        /// the file name without extension, as ProcessImageUrlForVersioning shows.
        /// </summary>
        private VersionMode _versionMode;
        private string _notes;
        private Genre _genre;
        private string _publisherUrl;
        private string _language;
        private string _firstComicUrl;
        private string _firstRedirectUrl;
        private string _firstRedirectUrlIndex;
        private string _previousComicUrl;
        private string _previousRedirectUrl;
        private string _previousRedirectUrlIndex;
        private string _nextComicUrl;
        private string _nextRedirectUrl;
        private string _nextRedirectUrlIndex;
        private string _lastComicUrl;
        private string _lastRedirectUrl;
        private string _lastRedirectUrlIndex;
        private string _latestComicUrl;
        /// <summary>
        /// Regex matched case-insensitively against every href link on the latest comic page; when
        /// non-empty, the chosen link replaces the page that is scanned for images. The previous
        /// and next pattern and index fields work the same way for their own directions.
        /// </summary>
        private string _redirectUrl;
        /// <summary>
        /// Picks among several redirect matches. Empty means a single scan that stops at the first
        /// match, "first" or "0" take the first match, "last" the last, and anything else is read
        /// as a zero-based number with Conversion.Val.
        /// </summary>
        private string _redirectUrlIndex;
        private Rating _rating;
        /// <summary>
        /// Number of trailing path segments ParseLink removes from the page URL before resolving
        /// relative image addresses.
        /// </summary>
        private int _goUpPath;
        private AltText _altText;
        /// <summary>
        /// Semicolon-separated substrings. Any image or link URL that contains one of them,
        /// ignoring case, is dropped.
        /// </summary>
        private string _ignoreImages;
        /// <summary>
        /// Semicolon-separated substrings removed, case-sensitively, from each collected image URL.
        /// </summary>
        private string _stripStrings;
        /// <summary>
        /// Regex matched case-insensitively against collected image URLs to find the strip. An
        /// empty pattern matches every URL, so the first collected image wins.
        /// </summary>
        private string _comicImage;
        /// <summary>
        /// Empty returns the first matching image. Otherwise a zero-based number, "first" or "last"
        /// selects among all matches; GetComicLatestUrl shows how zero and out-of-range values end.
        /// </summary>
        private string _comicImageIndex;


        //Internal states
        private bool _isFavourite;
        private bool _isCustom;
        private bool _isNew;
        private bool _isDownloadedNew;
        /// <summary>
        /// DateTime.MinValue means no successful check is on record. GetComicLatestUrl resets it to
        /// that value after each failed lookup so the cache window does not hold back the retry.
        /// </summary>
        private DateTime _lastUpdateCheck;
        private bool _alreadyExists;
        /// <summary>
        /// Set true when GetComicLatestUrl returned null only because the last successful check
        /// still lies within Settings.CacheDuration, so callers can tell that null from a failure.
        /// </summary>
        private bool _withinCacheTimeout;
        private string _data;

        /// <summary>
        /// The parent Comic class that owns this comic definition.
        /// </summary>
        /// <remarks>This shouldn't need to be set by end-users/developers.</remarks>
        [XmlIgnore()]
        public Comics Parent
        {
            get
            {
                return _parent;
            }
            set
            {
                _parent = value;
            }
        }

        /// <summary>
        /// Read-only; it is written only through the ref argument in Download's call to
        /// DownloadFileWithProgress.
        /// </summary>
        public string LastError
        {
            get
            {
                return _lastError;
            }
        }


        /// <remarks>The name of the comic. This shouldn't be changed (or at least be changed carefully) after the comic definition has been distributed as the Favourites and Version Checking systems use it for IDing comics.</remarks>
        [Description("The name of the comic. This shouldn't be changed after the comic definition has been distributed as the Favourites and Version Checking systems use it for IDing comics.")]
        [System.Xml.Serialization.XmlAttribute()]
        [DefaultValue("")]
        [Category("Information")]
        [Browsable(true)]
        public string Name
        {
            get
            {
                return _name;
            }
            // Recomputes NameOsFriendly on each write, so the two names cannot drift apart.
            set
            {
                _name = value;
                _nameOsFriendly = File.ValidateFileName(value);
            }
        }

        /// <summary>
        /// The filename (or operating/file-system) friendly name of the comic. This is the same as Name, but with any file-system invalid characters removed.
        /// </summary>
        [XmlIgnore()]
        [Browsable(false)]
        [Description("The filename-friendly name of the comic. This is the same as Name, but with any file-system invalid characters removed.")]
        [DefaultValue("")]
        [Category("Information")]
        public string NameOsFriendly
        {
            get
            {
                return _nameOsFriendly;
            }
        }

        [Description("Contains the comic image's URL which is used as a version identifier for checking if new versions are available.")]
        [Category("Metadata")]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        [DefaultValue("")]
        [XmlIgnore()]
        public string Version
        {
            get
            {
                return _version;
            }
            // Besides storing the value, pushes it into the parent's stored version record when
            // one exists for this name. The lookup dereferences Parent, so Parent must be set
            // before this property is written.
            set
            {
                _version = value;
                var version = Parent.GetVersionByName(_name);
                if (version != null)
                {
                    version.ComicVersion = value;
                }

            }
        }

        [System.Xml.Serialization.XmlAttribute()]
        [DefaultValue(VersionMode.Full)]
        [Category("")]
        [Browsable(true)]
        [Description("")]
        public VersionMode VersionMode
        {
            get
            {
                return _versionMode;
            }
            set
            {
                _versionMode = value;
            }
        }

        [Description("")]
        [Browsable(true)]
        [Category("")]
        [DefaultValue("")]
        [System.Xml.Serialization.XmlAttribute()]
        public string Notes
        {
            get
            {
                return _notes;
            }
            set
            {
                _notes = value;
            }
        }

        [Category("")]
        [DefaultValue(Genre.Miscellaneous)]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        [Description("")]
        public Genre Genre
        {
            get
            {
                return _genre;
            }
            set
            {
                _genre = value;
            }
        }

        [Category("Information")]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        [Description("The publisher's website URL for the comic. Note that this isn't the URL to the comic's page, but whoever publishes the comic.")]
        [DefaultValue("")]
        public string PublisherUrl
        {
            get
            {
                return _publisherUrl;
            }
            set
            {
                _publisherUrl = value;
            }
        }

        [Browsable(true)]
        [System.Xml.Serialization.XmlAttribute()]
        [Description("The primary language of the comic. This is the English-version name of the language.")]
        [DefaultValue("English")]
        [Category("Information")]
        public string Language
        {
            get
            {
                return _language;
            }
            set
            {
                _language = value;
            }
        }


        [Description("")]
        [System.Xml.Serialization.XmlAttribute()]
        [DefaultValue("")]
        [Category("")]
        [Browsable(true)]
        public string FirstComicUrl
        {
            get
            {
                return _firstComicUrl;
            }
            set
            {
                _firstComicUrl = value;
            }
        }

        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        [Description("")]
        [DefaultValue("")]
        [Category("")]
        public string FirstRedirectUrl
        {
            get
            {
                return _firstRedirectUrl;
            }
            set
            {
                _firstRedirectUrl = value;
            }
        }

        [DefaultValue("")]
        [Description("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Category("")]
        [Browsable(true)]
        public string FirstRedirectUrlIndex
        {
            get
            {
                return _firstRedirectUrlIndex;
            }
            set
            {
                _firstRedirectUrlIndex = value;
            }
        }

        [System.Xml.Serialization.XmlAttribute()]
        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [Browsable(true)]
        public string PreviousComicUrl
        {
            get
            {
                return _previousComicUrl;
            }
            set
            {
                _previousComicUrl = value;
            }
        }

        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        public string PreviousRedirectUrl
        {
            get
            {
                return _previousRedirectUrl;
            }
            set
            {
                _previousRedirectUrl = value;
            }
        }

        [Category("")]
        [DefaultValue("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        [Description("")]
        public string PreviousRedirectUrlIndex
        {
            get
            {
                return _previousRedirectUrlIndex;
            }
            set
            {
                _previousRedirectUrlIndex = value;
            }
        }

        [Description("")]
        [Category("")]
        [DefaultValue("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        public string NextComicUrl
        {
            get
            {
                return _nextComicUrl;
            }
            set
            {
                _nextComicUrl = value;
            }
        }

        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [Browsable(true)]
        [System.Xml.Serialization.XmlAttribute()]
        public string NextRedirectUrl
        {
            get
            {
                return _nextRedirectUrl;
            }
            set
            {
                _nextRedirectUrl = value;
            }
        }

        [Category("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Description("")]
        [DefaultValue("")]
        [Browsable(true)]
        public string NextRedirectUrlIndex
        {
            get
            {
                return _nextRedirectUrlIndex;
            }
            set
            {
                _nextRedirectUrlIndex = value;
            }
        }

        [Browsable(true)]
        [System.Xml.Serialization.XmlAttribute()]
        [Description("")]
        [DefaultValue("")]
        [Category("")]
        public string LastComicUrl
        {
            get
            {
                return _lastComicUrl;
            }
            set
            {
                _lastComicUrl = value;
            }
        }

        [Browsable(true)]
        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [System.Xml.Serialization.XmlAttribute()]
        public string LastRedirectUrl
        {
            get
            {
                return _lastRedirectUrl;
            }
            set
            {
                _lastRedirectUrl = value;
            }
        }

        [Category("")]
        [Description("")]
        [System.Xml.Serialization.XmlAttribute()]
        [DefaultValue("")]
        [Browsable(true)]
        public string LastRedirectUrlIndex
        {
            get
            {
                return _lastRedirectUrlIndex;
            }
            set
            {
                _lastRedirectUrlIndex = value;
            }
        }

        [Category("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Description("")]
        [Browsable(true)]
        [DefaultValue("")]
        public string LatestComicUrl
        {
            get
            {
                return _latestComicUrl;
            }
            set
            {
                _latestComicUrl = value;
                // If no publisher URL has been given yet, the latest comic page doubles as it. The
                // five-argument constructor sets PublisherUrl first, so there the fallback applies
                // only when an empty publisher URL is passed; elsewhere it depends on PublisherUrl
                // already being set when this setter runs.
                if (_publisherUrl.Length == 0)
                {
                    _publisherUrl = _latestComicUrl;
                }
            }
        }


        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [Browsable(true)]
        [System.Xml.Serialization.XmlAttribute()]
        public string RedirectUrl
        {
            get
            {
                return _redirectUrl;
            }
            set
            {
                _redirectUrl = value;
            }
        }

        [DefaultValue("")]
        [Browsable(true)]
        [System.Xml.Serialization.XmlAttribute()]
        [Category("")]
        [Description("")]
        public string RedirectUrlIndex
        {
            get
            {
                return _redirectUrlIndex;
            }
            set
            {
                _redirectUrlIndex = value;
            }
        }


        [System.Xml.Serialization.XmlAttribute()]
        [Description("The age rating for the comic.")]
        [Category("Information")]
        [Browsable(true)]
        public Rating Rating
        {
            get
            {
                return _rating;
            }
            set
            {
                _rating = value;
            }
        }


        [System.Xml.Serialization.XmlAttribute()]
        [DefaultValue(0)]
        [Category("")]
        [Browsable(true)]
        [Description("")]
        public int GoUpPath
        {
            get
            {
                return _goUpPath;
            }
            set
            {
                _goUpPath = value;
            }
        }

        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        [DefaultValue(AltText.None)]
        [Category("")]
        [Description("")]
        public AltText AltText
        {
            get
            {
                return _altText;
            }
            set
            {
                _altText = value;
            }
        }

        [Description("")]
        [System.Xml.Serialization.XmlAttribute()]
        [DefaultValue("")]
        [Category("")]
        [Browsable(true)]
        public string IgnoreImages
        {
            get
            {
                return _ignoreImages;
            }
            set
            {
                _ignoreImages = value;
            }
        }


        [Description("")]
        [Browsable(true)]
        [Category("")]
        [System.Xml.Serialization.XmlAttribute()]
        [DefaultValue("")]
        public string StripStrings
        {
            get
            {
                return _stripStrings;
            }
            set
            {
                _stripStrings = value;
            }
        }

        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [Browsable(true)]
        [System.Xml.Serialization.XmlAttribute()]
        public string ComicImage
        {
            get
            {
                return _comicImage;
            }
            set
            {
                _comicImage = value;
            }
        }

        [Description("")]
        [Category("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        [DefaultValue("")]
        public string ComicImageIndex
        {
            get
            {
                return _comicImageIndex;
            }
            set
            {
                _comicImageIndex = value;
            }
        }



        [XmlIgnore()]
        [Description("")]
        [DefaultValue(false)]
        [Browsable(true)]
        [Category("")]
        public bool IsFavourite
        {
            get
            {
                return _isFavourite;
            }
            // Like Version, mirrors the flag into the parent's stored version record and needs
            // Parent set.
            set
            {
                _isFavourite = value;
                var version = Parent.GetVersionByName(_name);
                if (version != null)
                {
                    version.IsFavourite = value;
                }
            }
        }


        [Description("")]
        [XmlIgnore()]
        [DefaultValue(false)]
        [Category("")]
        [Browsable(true)]
        public bool IsCustom
        {
            get
            {
                return _isCustom;
            }
            set
            {
                _isCustom = value;
            }
        }

        [Category("")]
        [XmlIgnore()]
        [Browsable(true)]
        [Description("")]
        [DefaultValue(false)]
        public bool IsNew
        {
            get
            {
                return _isNew;
            }
            set
            {
                _isNew = value;
            }
        }

        [Description("")]
        [XmlIgnore()]
        [Browsable(true)]
        [DefaultValue(false)]
        [Category("")]
        public bool IsDownloadedNew
        {
            get
            {
                return _isDownloadedNew;
            }
            set
            {
                _isDownloadedNew = value;
            }
        }


        /// <summary>
        /// Has no setter: only GetComicLatestUrl changes it, to DateTime.Now when it returns a
        /// strip and to DateTime.MinValue on failure.
        /// </summary>
        [Category("")]
        [Description("")]
        [XmlIgnore()]
        [Browsable(true)]
        public DateTime LastUpdateCheck
        {
            get
            {
                return _lastUpdateCheck;
            }
        }

        [XmlIgnore()]
        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [Browsable(true)]
        public bool AlreadyExists
        {
            get
            {
                return _alreadyExists;
            }
            set
            {
                _alreadyExists = value;
            }
        }

        [Browsable(true)]
        [XmlIgnore()]
        [Category("")]
        [Description("")]
        [DefaultValue(false)]
        public bool WithinCacheTimeout
        {
            get
            {
                return _withinCacheTimeout;
            }
            set
            {
                _withinCacheTimeout = value;
            }
        }


        [Description("")]
        [DefaultValue("")]
        [Category("")]
        [System.Xml.Serialization.XmlAttribute()]
        [Browsable(true)]
        public string Data
        {
            get
            {
                return _data;
            }
            set
            {
                _data = value;
            }
        }



        /// <summary>
        /// Gets called when the comic definition is created without paramteres (custom definitions etc) 
        /// </summary>
        public Definition()
        {
            // Every string starts empty rather than null because members call Length on these
            // fields without null checks. Language defaults to English, Rating to Everyone and
            // VersionMode to Full.
            _lastError = "";
            _name = "";
            _nameOsFriendly = "";
            _version = "";
            _versionMode = VersionMode.Full;
            _notes = "";
            _genre = Genre.Miscellaneous;
            _publisherUrl = "";
            _language = "English";
            _firstComicUrl = "";
            _firstRedirectUrl = "";
            _firstRedirectUrlIndex = "";
            _previousComicUrl = "";
            _previousRedirectUrl = "";
            _previousRedirectUrlIndex = "";
            _nextComicUrl = "";
            _nextRedirectUrl = "";
            _nextRedirectUrlIndex = "";
            _lastComicUrl = "";
            _lastRedirectUrl = "";
            _lastRedirectUrlIndex = "";
            _latestComicUrl = "";
            _redirectUrl = "";
            _redirectUrlIndex = "";
            _rating = Rating.Everyone;
            _goUpPath = 0;
            _ignoreImages = "";
            _stripStrings = "";
            _comicImage = "";
            _comicImageIndex = "";
            _lastUpdateCheck = DateTime.MinValue;
            _data = "";
        }

        /// <summary>
        /// Gets called when the comic definition is created. Defines the bare minimum required for working comic definition.
        /// </summary>
        public Definition(string name, string publisherUrl, string latestComicUrl, Rating rating, string comicRegularExpression)
        {
            _lastError = "";
            _name = "";
            _nameOsFriendly = "";
            _version = "";
            _versionMode = VersionMode.Full;
            _notes = "";
            _genre = Genre.Miscellaneous;
            _publisherUrl = "";
            _language = "English";
            _firstComicUrl = "";
            _firstRedirectUrl = "";
            _firstRedirectUrlIndex = "";
            _previousComicUrl = "";
            _previousRedirectUrl = "";
            _previousRedirectUrlIndex = "";
            _nextComicUrl = "";
            _nextRedirectUrl = "";
            _nextRedirectUrlIndex = "";
            _lastComicUrl = "";
            _lastRedirectUrl = "";
            _lastRedirectUrlIndex = "";
            _latestComicUrl = "";
            _redirectUrl = "";
            _redirectUrlIndex = "";
            _rating = Rating.Everyone;
            _goUpPath = 0;
            _ignoreImages = "";
            _stripStrings = "";
            _comicImage = "";
            _comicImageIndex = "";
            _lastUpdateCheck = DateTime.MinValue;
            _data = "";

            // Assigned through the properties after the field defaults, so Name fills
            // NameOsFriendly and LatestComicUrl can copy itself into an empty PublisherUrl. The
            // regex argument becomes ComicImage, the pattern that picks the strip image.
            Name = name;
            PublisherUrl = publisherUrl;
            LatestComicUrl = latestComicUrl;
            Rating = rating;
            ComicImage = comicRegularExpression;

        }

        /// <summary>
        /// Returns a string containing the comic's name.
        /// </summary>
        public override string ToString()
        {
            return Name;
        }

        /// <summary>
        /// Returns true when Parent is set and throws otherwise, instead of returning false.
        /// </summary>
        private bool IsParentValid()
        {
            if (Parent is null)
            {
                throw new Exception("The Parent property for the " + Name + " comic is null (Nothing in Visual Basic). The Parent property needs to be set to the parent Comic object when the definition is added to its database definitions.");
            }
            return true;
        }

        /// <summary>
        /// Checks if an update of the comic is available.
        /// </summary>
        /// <param name="parentComics">Reference to the current Comics object that owns this comic definition.</param>
        public void CheckForUpdate(ref Comics parentComics)
        {
            // The argument carries the events and the version lookup here. GetComicLatestUrl below
            // still goes through the Parent property, so both have to refer to a usable object.
            if (parentComics is null)
            {
                throw new ArgumentException("Argument is null (Nothing in VB). This parameter needs to be the Comics object that owns this comic definition.", nameof(parentComics));
            }

            // The started and finished events bracket the whole check and are raised even when no
            // strip is found.
            parentComics.RaiseEventCheckingForUpdateStarted(this);
            ComicItem latestComicUrl;

            // When no stored record exists, a fresh Version for this name is used, so the
            // comparison below always has a value to compare against; this method does not add it
            // to the parent.
            var storedVersion = parentComics.GetVersionByName(_name);
            if (storedVersion is null)
            {
                storedVersion = new Version(_name);
            }

            // A null result covers both a failure and the cache window. In either case the version
            // and IsNew keep their values and only the finished event follows.
            latestComicUrl = GetComicLatestUrl();
            if (latestComicUrl is not null && latestComicUrl.ImageUrl is not null)
            {
                // _version is assigned directly, bypassing the Version setter, so the parent's
                // stored record keeps its old value and the comparison below still sees it.
                string comparableVersion = ProcessImageUrlForVersioning(latestComicUrl.ImageUrl);
                _version = comparableVersion;
                // IsNew is set only when a non-empty version differs from the stored one under an
                // ordinal, case-sensitive comparison. It is never cleared here, so an earlier true
                // stays until MarkAsRead. Example: a stored strips-11-a.png and a fetched
                // strips-12-a.png mark the comic new.
                if (comparableVersion is not null && comparableVersion.Length > 0 && Operators.CompareString(comparableVersion, storedVersion.ComicVersion, false) != 0)
                {
                    _isNew = true;
                }
            }

            parentComics.RaiseEventCheckingForUpdateFinished(this);

        }

        /// <summary>
        /// Finds the current strip. It honours the cache window, optionally hops to a page chosen
        /// by RedirectUrl, gathers image URLs from that page and picks one with ComicImage and
        /// ComicImageIndex. It returns null on any failure, with LastUpdateCheck reset, and also
        /// inside the cache window, with WithinCacheTimeout set.
        /// </summary>
        public ComicItem GetComicLatestUrl()
        {
            string url = _latestComicUrl;
            // Only a null URL stops here. An empty one, the constructor default, passes on and
            // fails later as a page with no images.
            if (url is null)
            {
                _lastUpdateCheck = DateTime.MinValue;
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "The comic does not appear to have a ComicUrl associated with it.");
                return null;
            }

            List<ComicItem> images;
            Match matchRes;
            List<ComicItem> matchedComics;

            // The cache applies only when CacheDuration is positive and a successful check is on
            // record. Example: with CacheDuration 300 and a last success 120 seconds ago, 120 <=
            // 300, so the method returns null without any network access; at 301 seconds it
            // proceeds.
            if (Parent.Settings.CacheDuration > 0 && DateTime.Compare(_lastUpdateCheck, DateTime.MinValue) != 0)
            {
                TimeSpan since = DateTime.Now.Subtract(_lastUpdateCheck);
                if (since.TotalSeconds <= Parent.Settings.CacheDuration)
                {
                    WithinCacheTimeout = true;
                    Parent.RaiseEvent_DebugLog(LogType.Information, this, "Cache duration is " + Parent.Settings.CacheDuration + " and the last check was performed " + since.TotalSeconds + " seconds ago. Aborting.");
                    return null;
                }
            }

            // Cleared on every path past the cache test, so a true left over from an earlier call
            // cannot survive a real lookup.
            WithinCacheTimeout = false;

            // With a redirect pattern set, the page to scan becomes a link chosen from the latest
            // comic page; without one, the latest comic page itself is scanned.
            if (_redirectUrl.Length > 0)
            {
                if (_redirectUrlIndex.Length == 0)
                {
                    // A null result, from no links or no match, keeps the latest comic URL as the
                    // page to scan.
                    string newUrl = GetRedirectUrlPage();
                    if (newUrl is not null)
                    {
                        url = newUrl;
                    }
                }
                else
                {
                    List<string> newUrls = GetRedirectUrlPages();
                    Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrls, newUrls);
                    if (newUrls is not null && newUrls.Count > 0)
                    {
                        // Conversion.Val reads a leading number and gives 0 for words, so "first"
                        // and "last" parse to 0 here and are handled by name below. "1.6" rounds
                        // to 2 and a negative value is clamped to 0. The checked cast throws on a
                        // value beyond the int range.
                        int index = checked((int)Math.Round(Conversion.Val(_redirectUrlIndex)));
                        if (index < 0)
                        {
                            index = 0;
                        }

                        string tempParseIndex = _redirectUrlIndex.ToLower();
                        // Example with three matched links: "last" picks the third, "1" the
                        // second, and "5" matches no branch, which leaves url on the latest comic
                        // page. The comparisons are ordinal on the lower-cased index.
                        if (Operators.CompareString(tempParseIndex, "first", false) == 0 | Operators.CompareString(tempParseIndex, "0", false) == 0)
                        {
                            url = newUrls[0];
                        }
                        else if (Operators.CompareString(tempParseIndex, "last", false) == 0)
                        {
                            url = newUrls[checked(newUrls.Count - 1)];
                        }
                        else if (index <= checked(newUrls.Count - 1))
                        {
                            url = newUrls[index];
                        }
                        Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrlsMatch, "[" + index + "]: " + url);
                    }
                }

                //in case it returns an image url directly
                if (_comicImage.Length == 0)
                {
                    // When no image pattern is set and the redirect target already looks like a
                    // supported image, that URL is the strip itself and counts as a successful
                    // check.
                    if (Utility.Imaging.IsSupportedImage(url))
                    {
                        _lastUpdateCheck = DateTime.Now;
                        return new ComicItem(url);
                    }
                }
            }


            // Null means the page failed to load or had no src attributes; an empty list means
            // every candidate was filtered out. Both are logged as fatal and end the lookup.
            images = GetDocumentImages(url);
            if (images is null || images.Count == 0)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Definition.GetComicLatestUrl: No images were found within " + url);
                Parent.RaiseEvent_DeveloperLog(DevelopersLogType.ImageFiles, new List<ComicItem>());
                _lastUpdateCheck = DateTime.MinValue;
                return null;
            }

            Parent.RaiseEvent_DeveloperLog(DevelopersLogType.ImageFiles, images);

            matchedComics = new List<ComicItem>();
            foreach (ComicItem listComic in images)
            {
                // An invalid ComicImage pattern makes Regex.Match throw ArgumentException, which
                // leaves this method; GetPreviousComicUrl returns null for the same case instead.
                matchRes = Regex.Match(listComic.ImageUrl, _comicImage, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    // With no index, the first image in page order that matches wins and the scan
                    // stops. DownloadedFrom records the page it came from.
                    if (_comicImageIndex.Length == 0)
                    {
                        Parent.RaiseEvent_DeveloperLog(DevelopersLogType.ImageFilesMatch, listComic);

                        _lastUpdateCheck = DateTime.Now;
                        listComic.DownloadedFrom = url;
                        return listComic;
                    }

                    matchedComics.Add(listComic);
                }
            }

            Parent.RaiseEvent_DeveloperLog(DevelopersLogType.ImageFilesMatches, matchedComics);

            // This block runs only when the index parses to a number above zero, or is "first" or
            // "last". Otherwise the method reports no match.
            if (matchedComics.Count > 0 && (Conversion.Val(_comicImageIndex) > 0d || _comicImageIndex.ToLower() is "first" or "last"))
            {
                // Same parsing as the redirect index. Numbers are zero-based, so "2" on three
                // matches picks the third, while "3" finds nothing and ends as a failed lookup. A
                // zero value gets here only through the names first and last.
                int useIndex = checked((int)Math.Round(Conversion.Val(_comicImageIndex)));
                ComicItem tempComic = null;
                if (useIndex < 0)
                {
                    useIndex = 0;
                }

                string tempParseIndex = _comicImageIndex.ToLower();
                if (Operators.CompareString(tempParseIndex, "first", false) == 0)
                {
                    tempComic = matchedComics[0];
                }
                else if (Operators.CompareString(tempParseIndex, "last", false) == 0)
                {
                    tempComic = matchedComics[checked(matchedComics.Count - 1)];
                }
                else if (useIndex <= checked(matchedComics.Count - 1))
                {
                    tempComic = matchedComics[useIndex];
                }

                // An index past the last match ends here as a failure, and LastUpdateCheck is
                // reset so the next call is not throttled.
                if (tempComic is null)
                {
                    _lastUpdateCheck = DateTime.MinValue;
                    return null;
                }

                Parent.RaiseEvent_DeveloperLog(DevelopersLogType.ImageFilesMatch, tempComic);
                tempComic.DownloadedFrom = url;
                _lastUpdateCheck = DateTime.Now;
                return tempComic;
            }
            else
            {
                // Reached when nothing matched, or when an index is set but parses to zero or
                // below and is neither first nor last. The logs mirror the no-images path.
                Parent.RaiseEvent_DeveloperLog(DevelopersLogType.ImageFiles, new List<ComicItem>());
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Definition.GetComicLatestUrl: No ComicImage regex matches were found within " + url);
                _lastUpdateCheck = DateTime.MinValue;
                return null;
            }
        }


        /// <summary>
        /// Downloads the comic image from the Web, and stores it locally on the hard drive.
        /// </summary>
        /// <param name="destinationPath">Destination to save comic image. When null, the temporary folder is used.</param>
        public ComicItem Download(DownloadFileInfo downloadFileInfoCallBack, string destinationPath, ComicItem comicItem = null)
        {
            // Downloads the given item or, when none is passed, the current strip from
            // GetComicLatestUrl, and names the local file after the comic and the item's version
            // string. It returns null when no item is available, which includes the cache window.
            // A failed transfer still returns the item, with its Image left as it was and the
            // failure text in LastError.
            Parent.RaiseEvent_DeveloperLog(DevelopersLogType.Started, this);

            if (!IsParentValid())
            {
                return null;
            }

            string downloadedFile;
            ComicItem comic;

            if (comicItem is null)
            {
                comic = GetComicLatestUrl();
            }
            else
            {
                comic = comicItem;
            }


            if (comic is null)
            {
                return null;
            }

            // Null means the system temporary folder. An empty string goes on to Path.Combine as
            // is and yields a path relative to the current directory.
            if (destinationPath is null)
            {
                destinationPath = System.IO.Path.GetTempPath();
            }


            downloadedFile = ProcessImageUrlForVersioning(comic.ImageUrl);

            string comicName = File.ValidateFileName(_name.Replace(" ", "").ToLower()) + "-";
            downloadedFile = comicName + downloadedFile;
            downloadedFile = System.IO.Path.Combine(destinationPath, downloadedFile);
            downloadedFile = System.IO.Path.ChangeExtension(downloadedFile, Utility.Imaging.GetImageFormatExtension(downloadedFile));

            // An existing file counts as already downloaded. The item is returned with
            // AlreadyExists set and no image loaded; any other download clears it.
            AlreadyExists = false;
            if (File.Exists(downloadedFile))
            {
                comic.DownloadedFile = downloadedFile;
                AlreadyExists = true;
                Parent.RaiseEvent_DebugLog(LogType.Information, this, "Already exists on disk: " + comic.ImageUrl);
                return comic;
            }

            // The folder is created only when a real download is needed; the existence check above
            // works without it.
            if (!Path.Exists(destinationPath))
            {
                Path.Create(destinationPath);
            }

            comic.DownloadedFile = downloadedFile;
            Parent.RaiseEvent_DebugLog(LogType.Information, this, "Downloading: " + comic.ImageUrl);
            // Null flags make the transfer use the host-root referer and the network settings from
            // Parent.Settings. A false result skips image loading and leaves the item with
            // DownloadedFile set but no new image.
            if (DownloadFileWithProgress(new Uri(comic.ImageUrl), comic.DownloadedFile, downloadFileInfoCallBack, null, ref _lastError))
            {
                comic.Image = Utility.Imaging.LoadImage(comic.DownloadedFile, this);
                // Only a download of the current strip updates the version and marks the comic
                // read; a passed-in item, such as an older strip, leaves both alone. MarkAsRead
                // runs only when the image loaded, and with a non-empty version it only clears
                // IsNew and IsDownloadedNew.
                if (comicItem is null)
                {
                    _version = ProcessImageUrlForVersioning(comic.ImageUrl);
                    if (comic.Image is not null)
                    {
                        MarkAsRead();
                    }

                }

                // With DeleteImageAfterDownload the file is removed once loaded. The Image object
                // is then the only copy, while DownloadedFile still names the deleted path.
                if (Parent.Settings.DeleteImageAfterDownload)
                {
                    File.Delete(comic.DownloadedFile, false);
                }
                else
                {
                    // When the path contains a dot, .jpg is appended so ChangeExtension replaces
                    // that suffix rather than the earlier one. Example: c:\x\a.png becomes
                    // c:\x\a.png.jpg and then c:\x\a.png followed by the reported extension.
                    string tempFilename = comic.DownloadedFile;
                    //.tmp is Invalid for GetImageFormatExtension
                    if (tempFilename.Contains("."))
                    {
                        tempFilename += ".jpg";
                    }
                    string correctFilename = System.IO.Path.ChangeExtension(tempFilename, Utility.Imaging.GetImageFormatExtension(comic.DownloadedFile));
                    // The rename happens only when the target name is free. Otherwise the file
                    // keeps its download name and DownloadedFile is unchanged.
                    if (!File.Exists(correctFilename))
                    {
                        System.IO.File.Move(comic.DownloadedFile, correctFilename);
                        comic.DownloadedFile = correctFilename;
                    }
                }
            }

            return comic;
        }

        /// <summary>
        /// Gets the comic URL for the comic page previous to the latest one.
        /// </summary>
        /// <param name="sourcePage">Source URL to get the comic URL from. Can be null (Nothing in VB).</param>
        /// <returns>The strip found on the page, or null.</returns>
        public ComicItem GetPreviousComicUrl(string sourcePage = null)
        {
            // Steps back from sourcePage, or from the latest comic page when sourcePage is null.
            // PreviousRedirectUrl chooses the page and the shared ComicImage rules choose the
            // strip. Unlike GetComicLatestUrl, it ignores the cache window, does not touch
            // LastUpdateCheck and raises no developer log events.
            string url = _latestComicUrl;
            if (sourcePage is not null)
            {
                url = sourcePage;
            }

            if (url is null)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "The comic does not appear to have a comic Url associated with it.");
                return null;
            }

            List<ComicItem> images;
            Match matchRes;
            List<ComicItem> matchedComics;

            // Without a PreviousRedirectUrl pattern, or when no link matches, the strip is taken
            // from url itself, which is then the source page or the latest page.
            if (_previousRedirectUrl.Length > 0)
            {
                if (_previousRedirectUrlIndex.Length == 0)
                {
                    string newUrl = GetPreviousRedirectUrlPage(sourcePage);
                    if (newUrl is not null)
                    {
                        url = newUrl;
                    }
                }
                else
                {
                    List<string> newUrls = GetPreviousRedirectUrlPages(sourcePage);
                    if (newUrls is not null && newUrls.Count > 0)
                    {
                        // Same index rules as the latest-comic redirect. "first" or "0" take the
                        // first link and "last" the last. An in-range number takes that link, and
                        // an out-of-range number keeps url unchanged.
                        int index = checked((int)Math.Round(Conversion.Val(_previousRedirectUrlIndex)));
                        if (index < 0)
                        {
                            index = 0;
                        }

                        string tempParseIndex = _previousRedirectUrlIndex.ToLower();
                        if (Operators.CompareString(tempParseIndex, "first", false) == 0 | Operators.CompareString(tempParseIndex, "0", false) == 0)
                        {
                            url = newUrls[0];
                        }
                        else if (Operators.CompareString(tempParseIndex, "last", false) == 0)
                        {
                            url = newUrls[checked(newUrls.Count - 1)];
                        }
                        else if (index <= checked(newUrls.Count - 1))
                        {
                            url = newUrls[index];
                        }
                    }
                }

                //in case it returns an image url directly
                if (_comicImage.Length == 0)
                {
                    if (Utility.Imaging.IsSupportedImage(url))
                    {
                        return new ComicItem(url);
                    }
                }
            }


            images = GetDocumentImages(url);
            if (images is null || images.Count == 0)
            {
                return null;
            }

            matchedComics = new List<ComicItem>();
            // Any exception while matching, such as an ArgumentException from an invalid
            // ComicImage pattern, turns into a null result.
            try
            {
                foreach (ComicItem listComic in images)
                {
                    matchRes = Regex.Match(listComic.ImageUrl, _comicImage, RegexOptions.IgnoreCase);
                    if (matchRes.Success)
                    {
                        if (_comicImageIndex.Length == 0)
                        {
                            listComic.DownloadedFrom = url;
                            return listComic;
                        }

                        matchedComics.Add(listComic);
                    }
                }
            }
            catch (Exception)
            {
                return null;
            }

            // Unlike GetComicLatestUrl, only an index that parses above zero enters here. "first",
            // "last" and "0" all parse to zero and reach the final null.
            if (matchedComics.Count > 0 && Conversion.Val(_comicImageIndex) > 0d)
            {
                int useIndex = checked((int)Math.Round(Conversion.Val(_comicImageIndex)));
                ComicItem tempComic = null;
                if (useIndex < 0)
                {
                    useIndex = 0;
                }

                string tempParseIndex = _comicImageIndex.ToLower();
                if (Operators.CompareString(tempParseIndex, "first", false) == 0)
                {
                    tempComic = matchedComics[0];
                }
                else if (Operators.CompareString(tempParseIndex, "last", false) == 0)
                {
                    tempComic = matchedComics[checked(matchedComics.Count - 1)];
                }
                else if (useIndex <= checked(matchedComics.Count - 1))
                {
                    tempComic = matchedComics[useIndex];
                }

                if (tempComic is null)
                {
                    return null;
                }

                tempComic.DownloadedFrom = url;
                return tempComic;
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Gets the comic URL for the comic page after to the latest one.
        /// </summary>
        /// <param name="sourcePage">Source URL to get the comic URL from. Can be null (Nothing in VB).</param>
        /// <returns>The strip found on the page, or null.</returns>
        public ComicItem GetNextComicUrl(string sourcePage = null)
        {
            // Counterpart of GetPreviousComicUrl for the following strip, driven by
            // NextRedirectUrl and NextRedirectUrlIndex with the same fallbacks. Its image-matching
            // loop has no try block, so a Regex exception leaves the method.
            string url = _latestComicUrl;
            if (sourcePage is not null)
            {
                url = sourcePage;
            }

            if (url is null)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "The comic does not appear to have a comic Url associated with it.");
                return null;
            }

            List<ComicItem> images;
            Match matchRes;
            List<ComicItem> matchedComics;

            if (_nextRedirectUrl.Length > 0)
            {
                if (_nextRedirectUrlIndex.Length == 0)
                {
                    string newUrl = GetNextRedirectUrlPage(sourcePage);
                    if (newUrl is not null)
                    {
                        url = newUrl;
                    }
                }
                else
                {
                    List<string> newUrls = GetNextRedirectUrlPages(sourcePage);
                    if (newUrls is not null && newUrls.Count > 0)
                    {
                        int index = checked((int)Math.Round(Conversion.Val(_nextRedirectUrlIndex)));
                        if (index < 0)
                        {
                            index = 0;
                        }

                        string tempParseIndex = _nextRedirectUrlIndex.ToLower();
                        if (Operators.CompareString(tempParseIndex, "first", false) == 0 | Operators.CompareString(tempParseIndex, "0", false) == 0)
                        {
                            url = newUrls[0];
                        }
                        else if (Operators.CompareString(tempParseIndex, "last", false) == 0)
                        {
                            url = newUrls[checked(newUrls.Count - 1)];
                        }
                        else if (index <= checked(newUrls.Count - 1))
                        {
                            url = newUrls[index];
                        }
                    }
                }

                //in case it returns an image url directly
                if (_comicImage.Length == 0)
                {
                    if (Utility.Imaging.IsSupportedImage(url))
                    {
                        return new ComicItem(url);
                    }
                }
            }


            images = GetDocumentImages(url);
            if (images is null || images.Count == 0)
            {
                return null;
            }

            matchedComics = new List<ComicItem>();
            foreach (ComicItem listComic in images)
            {
                matchRes = Regex.Match(listComic.ImageUrl, _comicImage, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    if (_comicImageIndex.Length == 0)
                    {
                        listComic.DownloadedFrom = url;
                        return listComic;
                    }

                    matchedComics.Add(listComic);
                }
            }

            // As in GetPreviousComicUrl, only a positive numeric index reaches the selection
            // below.
            if (matchedComics.Count > 0 && Conversion.Val(_comicImageIndex) > 0d)
            {
                int useIndex = checked((int)Math.Round(Conversion.Val(_comicImageIndex)));
                ComicItem tempComic = null;
                if (useIndex < 0)
                {
                    useIndex = 0;
                }

                string tempParseIndex = _comicImageIndex.ToLower();
                if (Operators.CompareString(tempParseIndex, "first", false) == 0)
                {
                    tempComic = matchedComics[0];
                }
                else if (Operators.CompareString(tempParseIndex, "last", false) == 0)
                {
                    tempComic = matchedComics[checked(matchedComics.Count - 1)];
                }
                else if (useIndex <= checked(matchedComics.Count - 1))
                {
                    tempComic = matchedComics[useIndex];
                }

                if (tempComic is null)
                {
                    return null;
                }

                tempComic.DownloadedFrom = url;
                return tempComic;
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Find the comic URL's comic redirect URL.
        /// </summary>
        private string GetRedirectUrlPage()
        {
            // Always scans the latest comic page, never a source page. It returns the first href
            // link matching RedirectUrl in document order, or null.
            List<string> links = GetDocumentLinks(_latestComicUrl);
            if (links is null)
            {
                Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrl, new List<string>());
                return null;
            }

            Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrls, links);

            foreach (string listLink in links)
            {
                Match matchRes;
                matchRes = Regex.Match(listLink, _redirectUrl, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrlMatch, listLink);
                    return listLink;
                }
            }
            return null;
        }

        private List<string> GetRedirectUrlPages()
        {
            // Returns an empty list, never null, when the page cannot be read or has no links, so
            // callers can test Count alone.
            List<string> candidates = new List<string>();
            List<string> links = GetDocumentLinks(_latestComicUrl);
            if (links is null)
            {
                Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrls, new List<string>());
                return candidates;
            }

            Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrls, links);

            Match matchRes;
            foreach (string listLink in links)
            {
                matchRes = Regex.Match(listLink, _redirectUrl, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    candidates.Add(listLink);
                }
            }
            Parent.RaiseEvent_DeveloperLog(DevelopersLogType.RedirectUrlsMatches, candidates);
            return candidates;
        }

        /// <summary>
        /// Find the comic URL's comic redirect URL. This is used to find the "previous" comic URL.
        /// </summary>
        private string GetPreviousRedirectUrlPage(string sourcePage = null)
        {
            // Scans sourcePage when given, else the latest comic page, for the first link matching
            // PreviousRedirectUrl.
            string sourceUrl = _latestComicUrl;
            if (sourcePage is not null)
            {
                sourceUrl = sourcePage;
            }

            List<string> links = GetDocumentLinks(sourceUrl);
            if (links is null)
            {
                return null;
            }

            foreach (string listLink in links)
            {
                Match matchRes;
                matchRes = Regex.Match(listLink, _previousRedirectUrl, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    return listLink;
                }
            }
            return null;
        }

        /// <summary>
        /// Find the comic URL's comic redirect URL. This is used to find the "previous" comic URL.
        /// </summary>
        private List<string> GetPreviousRedirectUrlPages(string sourcePage = null)
        {
            // Collects every link matching PreviousRedirectUrl, in page order, for index
            // selection. The list is empty, never null, when the page yields nothing.
            List<string> candidates = new List<string>();
            string sourceUrl = _latestComicUrl;
            if (sourcePage is not null)
            {
                sourceUrl = sourcePage;
            }

            List<string> links = GetDocumentLinks(sourceUrl);
            if (links is null)
            {
                return candidates;
            }

            foreach (string listLink in links)
            {
                Match matchRes;
                matchRes = Regex.Match(listLink, _previousRedirectUrl, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    candidates.Add(listLink);
                }
            }
            return candidates;
        }

        /// <summary>
        /// Find the comic URL's comic redirect URL. This is used to find the "next" comic URL.
        /// </summary>
        private string GetNextRedirectUrlPage(string sourcePage = null)
        {
            // Counterpart for NextRedirectUrl: the first matching link on sourcePage or the latest
            // page, or null.
            string sourceUrl = _latestComicUrl;
            if (sourcePage is not null)
            {
                sourceUrl = sourcePage;
            }

            List<string> links = GetDocumentLinks(sourceUrl);
            if (links is null)
            {
                return null;
            }

            foreach (string listLink in links)
            {
                Match matchRes;
                matchRes = Regex.Match(listLink, _nextRedirectUrl, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    return listLink;
                }
            }
            return null;
        }

        /// <summary>
        /// Find the comic URL's comic redirect URL. This is used to find the "next" comic URL.
        /// </summary>
        private List<string> GetNextRedirectUrlPages(string sourcePage = null)
        {
            // All links matching NextRedirectUrl, in page order, or an empty list when the page
            // yields none.
            List<string> candidates = new List<string>();
            string sourceUrl = _latestComicUrl;
            if (sourcePage is not null)
            {
                sourceUrl = sourcePage;
            }

            List<string> links = GetDocumentLinks(sourceUrl);
            if (links is null)
            {
                return candidates;
            }

            foreach (string listLink in links)
            {
                Match matchRes;
                matchRes = Regex.Match(listLink, _nextRedirectUrl, RegexOptions.IgnoreCase);
                if (matchRes.Success)
                {
                    candidates.Add(listLink);
                }
            }
            return candidates;
        }

        /// <summary>
        /// Loads url and turns every element that carries a src attribute, not only img tags, into
        /// an absolute ComicItem through ParseLink. Returns null for a null or empty url, a load
        /// failure or a page with no src attributes. A returned list can still be empty after
        /// filtering.
        /// </summary>
        private List<ComicItem> GetDocumentImages(string url)
        {
            if (url is null)
            {
                return null;
            }

            if (url.Length == 0)
            {
                return null;
            }

            HtmlWeb hw = new HtmlWeb();
            HtmlNodeCollection nodes;
            HtmlDocument doc;
            List<ComicItem> images;

            // The read buffer comes from the same NetworkReadBuffer setting that image transfers
            // use.
            hw.StreamBufferSize = Parent.Settings.NetworkReadBuffer;
            try
            {
                doc = hw.Load(url);
            }
            catch (Exception ex)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Definition.GetDocumentImages.hw.Load: " + ex.Message + "; " + url);
                return null;
            }

            images = new List<ComicItem>();

            // SelectNodes returns null rather than an empty collection when nothing matches the
            // XPath, hence the null branch below.
            nodes = doc.DocumentNode.SelectNodes("//*[@src]");
            if (nodes is not null)
            {
                foreach (HtmlNode node in nodes)
                {
                    // Each call gets the original page URL and does its own trimming on a local
                    // copy, so every node is resolved against the same base.
                    ParseLink(node, "src", url, ref images);
                }

                return images;
            }
            else
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Definition.GetDocumentImages: No images were matched within " + url);
                return null;
            }
        }


        /// <summary>
        /// Loads url and returns the absolute, de-duplicated targets of every element with an href
        /// attribute, except link elements and mailto addresses. Returns null on a load failure or
        /// when the page has no href at all.
        /// </summary>
        private List<string> GetDocumentLinks(string url)
        {
            HtmlWeb hw = new HtmlWeb();
            HtmlNodeCollection nodes = default;
            HtmlDocument doc;
            List<string> links;

            try
            {
                doc = hw.Load(url);
            }
            catch (Exception ex)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Definition.GetDocumentLinks.hw.Load: " + ex.Message + "; " + url);
                return null;
            }

            links = new List<string>();

            nodes = doc.DocumentNode.SelectNodes("//*[@href]");
            if (nodes is not null)
            {
                foreach (HtmlNode node in nodes)
                {
                    ParseDocumentLink(node, "href", url, ref links);
                }

                return links;

            }
            else
            {
                return null;
            }
        }



        /// <summary>
        /// parses an HtmlNode to find a name/value pair, and adds the resulting image to the list
        /// </summary>
        private void ParseLink(HtmlNode node, string name, string url, ref List<ComicItem> images)
        {

            // Resolves one node's attribute against the page URL and appends the result to images
            // unless it is ignored or a duplicate. The steps are to remove GoUpPath trailing
            // segments, drop the query, cut a trailing file name back to its folder, then join the
            // attribute value according to its form.
            HtmlAttribute att = node.Attributes[name];
            HtmlAttribute altAttribute;
            HtmlAttribute titleAttribute;

            if (att is null)
            {
                return;
            }

            // Link elements are skipped only for href lookups; GetDocumentImages always passes
            // src, so for it this test never returns.
            if (Operators.CompareString(name, "href", false) == 0 && Operators.CompareString(node.Name, "link", false) == 0)
            {
                return;
            }

            //go up path
            if (GoUpPath > 0)
            {
                string lastPart;
                // Each pass asks Path.GetLastPath for the final segment and removes that text from
                // url wherever Replace finds it, then reduces a trailing double slash to one. An
                // empty or null segment leaves url as it is for that pass.
                for (int i = 1; i <= GoUpPath; i++)
                {
                    lastPart = Path.GetLastPath(url);
                    if (lastPart is not null && lastPart.Length > 0)
                    {
                        url = url.Replace(lastPart, "");
                        if (url.EndsWith("//"))
                        {
                            url = url.Substring(0, checked(url.Length - 1));

                        }
                    }
                }
            }

            // new Uri throws UriFormatException on a relative or malformed page URL.
            // GetDocumentImages guards only the page load, so that exception leaves the lookup.
            Uri uri = new Uri(url);
            if (uri.Query.Length > 0)
            {
                url = url.Replace(uri.Query, "");
            }

            if (url.LastIndexOf('/') > 10 && (Operators.CompareString(url.Substring(url.Length - 4, 1), ".", false) == 0 | Operators.CompareString(url.Substring(url.Length - 5, 1), ".", false) == 0 | Operators.CompareString(url.Substring(url.Length - 6, 1), ".", false) == 0))
            {
                url = url.Substring(0, checked(url.LastIndexOf('/') + 1));
            }

            ComicItem newLink = new ComicItem();

            // Only Alt and Title copy an attribute into TitleText; any other AltText value leaves
            // it empty.
            switch (AltText)
            {
                case AltText.Alt:
                    {
                        altAttribute = node.Attributes["alt"];
                        if (altAttribute is not null)
                        {
                            newLink.TitleText = altAttribute.Value;
                        }

                        break;
                    }

                case AltText.Title:
                    {
                        titleAttribute = node.Attributes["title"];
                        if (titleAttribute is not null)
                        {
                            newLink.TitleText = titleAttribute.Value;
                        }

                        break;
                    }
            }

            string attValue = att.Value;
            // "./x" becomes "x", so it is resolved from the current folder.
            if (attValue.StartsWith("./"))
            {
                attValue = attValue.Substring(2);

            }

            // Mailto addresses are dropped before any joining.
            if (att.Value.StartsWith("mailto:"))
            {
                return;
            }

            if (uri.Query.Length > 0)
            {
                url = url.Replace(uri.Query, "");
            }

            // An absolute value is taken as is. A value without a leading slash is appended to the
            // folder. A value with a leading slash is joined to the scheme, host and port.
            if (attValue.StartsWith(uri.Scheme))
            {
                url = attValue;
            }
            else if (!url.EndsWith("/") && !attValue.StartsWith("/"))
            {
                url = url + "/" + attValue;
            }
            else if (attValue.StartsWith("/"))
            {
                url = uri.Scheme + Uri.SchemeDelimiter + uri.Authority + attValue;
            }
            else
            {
                url += attValue;
            }


            // HttpUtility.UrlDecode turns + into a space, so a URL containing + is kept encoded.
            // Otherwise escapes are decoded, for example a%20b.png becomes a b.png.
            if (!url.Contains("+"))
            {
                newLink.ImageUrl = HttpUtility.UrlDecode(url);
            }
            else
            {
                newLink.ImageUrl = url;
            }

            //Check to see if this item is to be ignored.
            if (IsIgnoredItem(IgnoreImages, newLink.ImageUrl))
            {
                return;
            }

            //Check to see if this item is to be stripped of anything.
            if (_stripStrings.Length > 0)
            {
                newLink.ImageUrl = DoStripStrings(newLink.ImageUrl);
            }

            // Removing CR and LF keeps a value that spanned lines in the markup as a single URL
            // before the duplicate check.
            newLink.ImageUrl = newLink.ImageUrl.Replace("\r", "");
            newLink.ImageUrl = newLink.ImageUrl.Replace("\n", "");

            //Add one, but check to see if any that already exist are duplicates.
            if (IsImageItemUnique(newLink, images))
            {
                // Duplicates are judged ignoring case, so A.PNG and a.png count once and the first
                // form seen is kept.
                images.Add(newLink);
            }
        }




        /// <summary>
        /// parses an HtmlNode to find a name/value pair, and adds the resulting link to the list
        /// </summary>
        private void ParseDocumentLink(HtmlNode node, string name, string url, ref List<string> links)
        {

            // Link counterpart of ParseLink with the same query and folder trimming and the same
            // joining rules. It has no GoUpPath or title text, runs the ignore test before
            // decoding, and compares duplicates case-sensitively.
            HtmlAttribute att = node.Attributes[name];

            if (att is null)
            {
                return;
            }

            if (att.Value.StartsWith("mailto:"))
            {
                return;
            }

            if (Operators.CompareString(name, "href", false) == 0 && Operators.CompareString(node.Name, "link", false) == 0)
            {
                return;
            }

            Uri uri = new Uri(url);
            if (uri.Query.Length > 0)
            {
                url = url.Replace(uri.Query, "");
            }

            if (url.LastIndexOf('/') > 10 && (Operators.CompareString(url.Substring(url.Length - 4, 1), ".", false) == 0 | Operators.CompareString(url.Substring(url.Length - 5, 1), ".", false) == 0 | Operators.CompareString(url.Substring(url.Length - 6, 1), ".", false) == 0))
            {
                url = url.Substring(0, checked(url.LastIndexOf('/') + 1));
            }

            string linkValue = att.Value;
            if (linkValue.StartsWith("./"))
            {
                linkValue = linkValue.Substring(2);
            }

            if (linkValue.StartsWith(uri.Scheme))
            {
                url = linkValue;
            }
            else if (!url.EndsWith("/") && !linkValue.StartsWith("/"))
            {
                url = url + "/" + linkValue;
            }
            else if (linkValue.StartsWith("/"))
            {
                url = uri.Scheme + Uri.SchemeDelimiter + uri.Authority + linkValue;
            }
            else
            {
                url += linkValue;
            }

            url = url.Replace("\r", "");
            url = url.Replace("\n", "");

            //Check to see if this item is to be ignored.
            if (IsIgnoredItem(IgnoreImages, url))
            {
                return;
            }

            //Check to see if this item is to be decoded.
            if (!url.Contains("+"))
            {
                // The ignore list, shared with images, was matched against the still-encoded form;
                // decoding follows here with the same + rule as ParseLink.
                url = HttpUtility.UrlDecode(url);
            }

            //Add one, but check to see if any that already exist are duplicates.
            if (!links.Contains(url))
            {
                links.Add(url);
            }
        }

        private string DoStripStrings(string url)
        {
            // Each non-empty entry is removed everywhere it occurs, in list order and
            // case-sensitively. Example: the list _thumb;_small turns a_thumb.png into a.png, and
            // the empty entry left by a trailing semicolon is skipped.
            string[] strips = _stripStrings.Split(';');
            string parseUrl;
            parseUrl = url;
            foreach (string strip in strips)
            {
                if (strip.Length == 0)
                {
                    continue;
                }
                parseUrl = parseUrl.Replace(strip, "");
            }

            return parseUrl;
        }

        /// <summary>
        /// Checks whether the URL contains any item of a semicolon-delimited ignore list.
        /// </summary>
        private bool IsIgnoredItem(string ignoreList, string url)
        {
            if (ignoreList is null)
            {
                return false;
            }

            if (ignoreList.Length == 0)
            {
                return false;
            }

            url = url.ToLower();

            string[] split;
            split = ignoreList.Split(';');
            foreach (var currentIgnore in split)
            {
                if (currentIgnore.Length > 0 && url.Contains(currentIgnore.ToLower()))
                {
                    return true;
                }
            }

            return false;
        }

        private bool IsImageItemUnique(ComicItem imageItem, List<ComicItem> images)
        {
            if (images is null)
            {
                return true;
            }

            // A linear scan, so building a list of n images costs about n squared comparisons. A
            // null list counts every item as unique.
            foreach (ComicItem checkLink in images)
            {
                if (Operators.CompareString(checkLink.ImageUrl.ToLower(), imageItem.ImageUrl.ToLower(), false) == 0)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Use this only on definitions returned from the Internet (ie, don't use on offline definition lists unless downloaded recently)
        /// </summary>
        public void MarkAsRead()
        {
            // Fetches the current strip only when no version is known yet. That fetch honours the
            // cache window, so inside it, or on any failure, the method returns with IsNew and
            // IsDownloadedNew untouched. The version goes into the field, not through Version, so
            // the parent's stored record is not updated here.
            if (_version is null || _version.Length == 0)
            {
                ComicItem latestComicUrl = GetComicLatestUrl();
                if (latestComicUrl is null)
                {
                    return;
                }

                _version = ProcessImageUrlForVersioning(latestComicUrl.ImageUrl);
            }


            IsNew = false;
            IsDownloadedNew = false;
        }

        public void MarkAsUnread()
        {
            // Going through the Version setter also clears the parent's stored version record, so
            // a later CheckForUpdate sees any fetched version as different. Parent must be set.
            Version = "";
            IsNew = true;
        }

        private string ProcessImageUrlForVersioning(string imageUrl)
        {
            string filename;
            if (_versionMode == VersionMode.Full)
            {
                Uri uri;

                uri = new Uri(imageUrl);
                // Example: /view.php?id=5 becomes -view?id-5 before File.ValidateFileName runs on
                // it.
                filename = File.ValidateFileName(uri.PathAndQuery.Replace('/', '-').Replace('=', '-').Replace(".php", "").Replace(".asp", "").Replace(".aspx", "").Replace(".html", "").Replace(".htm", ""));
                // Up to three leading dashes are trimmed, one per check, and a lone dash is kept.
                if (filename.StartsWith("-") && filename.Length > 1)
                {
                    filename = filename.Substring(1);
                }

                if (filename.StartsWith("-") && filename.Length > 1)
                {
                    filename = filename.Substring(1);
                }

                if (filename.StartsWith("-") && filename.Length > 1)
                {
                    filename = filename.Substring(1);
                }
            }
            else
            {
                filename = File.ValidateFileName(System.IO.Path.GetFileNameWithoutExtension(imageUrl));

            }

            return filename;
        }

        private bool DownloadFileWithProgress(Uri uri, string localFileName, DownloadFileInfo downloadFileInfoCallback, [Optional, DefaultParameterValue(null)] DownloadFileFlags flags, [Optional, DefaultParameterValue(null)] ref string errorMessage)
        {

            // Streams uri to localFileName in chunks, raising the callback's progress event after
            // each write and stopping when its Cancel turns true. Returns true only for a
            // completed transfer. On failure errorMessage receives the exception text and any
            // partial file is deleted; on cancellation the file is deleted and errorMessage is
            // left alone.
            int totalBytesRead = 0, dataRead;

            int chunkSize = Parent.Settings.NetworkReadBuffer;
            byte[] chunkBytes;

            // The buffer and each Read ask for NetworkReadBuffer plus one byte, so a setting of
            // 4096 reads up to 4097 bytes at a time.
            chunkBytes = new byte[checked(chunkSize + 1)];


            // Reset at the start so an instance reused after a cancelled download does not stop
            // the new one at once.
            if (downloadFileInfoCallback is not null)
            {
                downloadFileInfoCallback.Cancel = false;
            }

            Stream stream;
            HttpWebRequest httpRequest;
            WebResponse httpResponse;
            Stream fileStream;


            // file needs to be removed first, if it exists
            try
            {
                // Any old file is removed first, so a failed transfer does not leave earlier
                // content under this name. A failed delete is ignored here, and File.Create below
                // reports the problem if the file cannot be overwritten.
                if (System.IO.File.Exists(localFileName))
                {
                    System.IO.File.Delete(localFileName);
                }
            }
            catch (Exception)
            {
            }

            try
            {
                httpRequest = (HttpWebRequest)WebRequest.Create(uri);
            }
            catch (Exception ex)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Error requesting comic image: " + ex.Message);
                errorMessage = ex.Message;
                return false;
            }

            if (flags is not null)
            {
                httpRequest.Timeout = flags.Timeout;
                httpRequest.UserAgent = flags.UserAgent;
                httpRequest.Pipelined = flags.Pipelined;
                if (flags.Referer.Length > 0)
                {
                    httpRequest.Referer = flags.Referer;
                }
            }
            else
            {
                httpRequest.Referer = "http://" + uri.Host + "/";
                httpRequest.Timeout = Parent.Settings.NetworkTimeout;
                httpRequest.Pipelined = Parent.Settings.NetworkPipelined;
            }

            // Redirects are followed automatically, and each request uses a fresh connection.
            httpRequest.AllowAutoRedirect = true;
            httpRequest.KeepAlive = false;
            httpRequest.UnsafeAuthenticatedConnectionSharing = true;

            try
            {
                httpResponse = httpRequest.GetResponse();
                stream = httpResponse.GetResponseStream();
            }

            catch (Exception ex)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Error getting request response. Url: " + uri.ToString() + ". Error: " + ex.Message);
                errorMessage = ex.Message;
                return false;
            }

            if (downloadFileInfoCallback is not null)
            {
                downloadFileInfoCallback.EventDownloadStarting(uri, localFileName, httpResponse);
            }

            // A zero length only logs a warning and the read loop still runs. An unknown length,
            // reported as -1, logs nothing.
            if (httpResponse.ContentLength == 0L)
            {
                Parent.RaiseEvent_DebugLog(LogType.Warning, this, "Server reports that the comic image has a filesize of " + httpResponse.ContentLength + ".");
            }

            try
            {
                // Create the local file
                fileStream = System.IO.File.Create(localFileName);
            }

            catch (Exception ex)
            {
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Error creating initial comic file: " + ex.Message);
                errorMessage = ex.Message;
                httpResponse.Close();
                return false;
            }

            try
            {
                while (true)
                {
                    // A Read that returns zero marks the end of the stream. The running total uses
                    // checked int arithmetic, so a body past int.MaxValue bytes throws
                    // OverflowException, which the catch below treats like any read error.
                    dataRead = stream.Read(chunkBytes, 0, checked(chunkSize + 1));
                    if (dataRead <= 0)
                    {
                        break;
                    }

                    // Write bytes to the file - this is blocking code
                    fileStream.Write(chunkBytes, 0, dataRead);

                    // totalBytesRead is what is reported as the progress of the file
                    totalBytesRead = checked(totalBytesRead + dataRead);

                    /* Status Updates - When we're downloading
                     * We report the number of bytes read so far
                     * We check whether we should cancel
                     */
                    if (downloadFileInfoCallback is not null)
                    {
                        // bytesRead is the running total, not the chunk size: chunks of 4097, 4097
                        // and 100 bytes report 4097, 8194 and 8294.
                        downloadFileInfoCallback.EventDownloadPercentage(this, uri, localFileName, totalBytesRead);
                        // Cancel is read only after each chunk has been written. A cancelled
                        // download deletes its partial file and returns false.
                        if (downloadFileInfoCallback.Cancel)
                        {
                            break;
                        }
                    }
                }
            }

            catch (Exception ex)
            {
                // Closing the streams first releases the file handle so the partial file can be
                // deleted.
                stream.Close();
                fileStream.Close();
                System.IO.File.Delete(localFileName);
                errorMessage = ex.Message;
                Parent.RaiseEvent_DebugLog(LogType.Fatal, this, "Error during read/write of comic image data. Url: " + uri.ToString() + ". Error: " + ex.Message);
                return false;
            }

            /* We're done - so close our streams - by this point the file has been written to
             */
            try
            {
                // Errors while closing are ignored and do not change the result.
                stream.Close();
                fileStream.Close();
            }

            catch (Exception)
            {
            }

            if (downloadFileInfoCallback is null)
            {
                return true;
            }

            if (downloadFileInfoCallback.Cancel)
            {
                System.IO.File.Delete(localFileName);
            }

            return !downloadFileInfoCallback.Cancel;
        }

        /// <summary>
        /// Lets the caller follow and stop a download. DownloadStarting fires once after the
        /// response arrives and before the local file is created. DownloadPercentage fires after
        /// each written chunk, and setting Cancel from a handler stops the transfer at the next
        /// chunk boundary.
        /// </summary>
        public class DownloadFileInfo
        {
            public string URL;
            private bool _cancel;

            public DownloadFileInfo()
            {
                URL = "";
            }

            public bool Cancel
            {
                get
                {
                    return _cancel;
                }
                set
                {
                    _cancel = value;
                }
            }

            /// <summary>
            /// DownloadStarting is raised before we start requesting/reading from the remote resource 
            /// </summary>
            public event DownloadStartingEventHandler DownloadStarting;

            /// <summary>
            /// Handlers receive the open response, so they can read headers such as ContentLength
            /// before the body is streamed.
            /// </summary>
            public void EventDownloadStarting(Uri uri, string localFileName, WebResponse webResponse)
            {
                DownloadStarting?.Invoke(uri, localFileName, webResponse);
            }

            /// <summary>
            /// DownloadPercentage is raised during the download of the resource, once for every chunk read.
            /// if you wish to be able to cancel, you should handle this event and make sure that the Cancel property is true, which will stop the download.
            /// </summary>
            public event DownloadPercentageEventHandler DownloadPercentage;

            /// <summary>
            /// Invoked synchronously inside the read loop, so a handler that sets Cancel stops the
            /// loop as soon as this call returns.
            /// </summary>
            public void EventDownloadPercentage(Definition definition, Uri uri, string localFileName, long bytesRead)
            {
                DownloadPercentage?.Invoke(definition, uri, localFileName, bytesRead);
            }

            public delegate void DownloadPercentageEventHandler(Definition definition, Uri uri, string localFileName, long bytesRead);

            public delegate void DownloadStartingEventHandler(Uri url, string localFileName, WebResponse webResponse);
        }

        /// <summary>
        /// Per-request overrides for DownloadFileWithProgress. The parameterless form gives a 5000
        /// ms timeout, no referer, an empty user agent and pipelining on. An empty Referer is
        /// skipped there, but UserAgent is assigned as given.
        /// </summary>
        public class DownloadFileFlags
        {
            public int Timeout;
            public string Referer;
            public string UserAgent;
            public bool Pipelined;

            public DownloadFileFlags()
            {
                Timeout = 5000;
                Referer = "";
                UserAgent = "";
                Pipelined = true;
            }

            /// <summary>
            /// The defaults are set and then all four are overwritten, so every argument is used as
            /// given.
            /// </summary>
            public DownloadFileFlags(int timeOut, string referer, string userAgent, bool pipelined)
            {
                Timeout = 5000;
                Referer = "";
                UserAgent = "";
                Pipelined = true;
                Timeout = timeOut;
                Referer = referer;
                UserAgent = userAgent;
                Pipelined = pipelined;
            }
        }

        /// <summary>
        /// A custom type containing a list of ComicItem objects.
        /// </summary>
        public class ComicItems
        {
            /// <summary>
            /// Plain holder for a list of items, initialised empty so callers can add without a
            /// null check.
            /// </summary>
            public List<ComicItem> Items
            {
                get
                {
                    return _items;
                }
                set
                {
                    _items = value;
                }
            }

            private List<ComicItem> _items;

            public ComicItems()
            {
                _items = new List<ComicItem>();
            }
        }

        /// <summary>
        /// One candidate or downloaded strip. ImageUrl is the resolved address, DownloadedFrom the
        /// page it was found on, DownloadedFile the local path once saved, and TitleText the alt or
        /// title text chosen by AltText. Image is the loaded picture and stays null until Download
        /// loads it.
        /// </summary>
        public class ComicItem
        {
            private string _downloadedFrom;
            private string _downloadedFile;
            private string _imageUrl;
            private Image _image;
            private string _titleText;

            [Browsable(true)]
            [Category("")]
            [Description("")]
            [DefaultValue("")]
            public string DownloadedFrom
            {
                get
                {
                    return _downloadedFrom;
                }
                set
                {
                    _downloadedFrom = value;
                }
            }

            [Category("")]
            [Description("")]
            [DefaultValue("")]
            [Browsable(true)]
            public string DownloadedFile
            {
                get
                {
                    return _downloadedFile;
                }
                set
                {
                    _downloadedFile = value;
                }
            }

            [Description("")]
            [Category("")]
            [Browsable(true)]
            [System.Xml.Serialization.XmlAttribute()]
            public string ImageUrl
            {
                get
                {
                    return _imageUrl;
                }
                set
                {
                    _imageUrl = value;
                }
            }

            [Browsable(true)]
            [Description("")]
            [Category("")]
            [System.Xml.Serialization.XmlIgnore()]
            public Image Image
            {
                get
                {
                    return _image;
                }
                set
                {
                    _image = value;
                }
            }

            [DefaultValue("")]
            [Description("")]
            [Category("")]
            [Browsable(true)]
            public string TitleText
            {
                get
                {
                    return _titleText;
                }
                set
                {
                    _titleText = value;
                }
            }

            /// <summary>
            /// Strings start empty so the Length and Replace calls in Definition work on fresh
            /// items; ImageUrl then takes the argument as given.
            /// </summary>
            public ComicItem(string imageUrl)
            {
                _downloadedFrom = "";
                _downloadedFile = "";
                _imageUrl = "";
                _titleText = "";

                _imageUrl = imageUrl;
            }

            public ComicItem()
            {
                _downloadedFrom = "";
                _downloadedFile = "";
                _imageUrl = "";
                _titleText = "";
            }

            /// <summary>
            /// Returns the image URL, so converting an item to a string yields its address.
            /// </summary>
            public override string ToString()
            {
                return _imageUrl;
            }
        }
    }
}
