/*
 * Loads the default definitions file and the optional user file into one ComicDatabase, overlays
 * each comic's saved version record, and writes both back on request. Load tags every definition
 * with this instance as Parent so definitions raise their events through the RaiseEvent methods
 * here, and marks the user's definitions IsCustom so Save can split the list again. The version
 * records in _versions are shared by Load, SaveVersions and GetVersionByName under one lock. Load
 * should run before SaveVersions: once SaveVersions has made _versions non-null, Load no longer
 * reads the versions file.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Text;
using System.Xml.Serialization;

namespace VellaZa.Libraries.Comic
{
    /// <summary>
    /// The comics service: loads the default and the user's definitions, keeps the per-comic
    /// versions, holds the network settings, and raises the events the definitions report through.
    /// </summary>
    public class Comics : IDisposable
    {
        /// <summary>
        /// The serializers are static and reused because the XmlSerializer constructor that takes
        /// an XmlRootAttribute builds a new serializer assembly on every call. The versions list is
        /// written under a Versions root element.
        /// </summary>
        private static readonly XmlSerializer DatabaseSerializer = new XmlSerializer(typeof(ComicDatabase));
        private static readonly XmlSerializer VersionsSerializer = new XmlSerializer(typeof(List<Version>), new XmlRootAttribute("Versions"));

        /// <summary>
        /// Guards _versions, which stays null until the first Load or SaveVersions; every read or
        /// change of the list happens inside this lock.
        /// </summary>
        private readonly object _versionsLock = new object();
        private List<Version> _versions;

        /// <summary>
        /// The raise methods pass locals by ref, so a handler that assigns to comics or
        /// comicDefinition changes neither this instance nor the caller's definition.
        /// </summary>
        public delegate void CheckingForUpdateEventHandler(ref Comics comics, ref Definition comicDefinition);
        public delegate void DebugLogEventHandler(LogType logType, Definition definition, string data);
        public delegate void DeveloperLogEventHandler(DevelopersLogType method, object data);

        public event CheckingForUpdateEventHandler CheckingForUpdateStarted;
        public event CheckingForUpdateEventHandler CheckingForUpdateFinished;
        public event DebugLogEventHandler DebugLog;
        public event DeveloperLogEventHandler DeveloperLog;

        public Comics()
        {
        }

        /// <param name="definitionsFile">The default definitions (Comics.xml).</param>
        /// <param name="userDefinitionsFile">The user's own definitions, or null.</param>
        /// <param name="versionsFile">Where versions are kept, or null to keep none.</param>
        public Comics(string definitionsFile, string userDefinitionsFile, string versionsFile)
        {
            DefinitionsFilename = definitionsFile;
            UserDefinitionsFilename = userDefinitionsFile;
            VersionsFilename = versionsFile;
        }

        public string DefinitionsFilename { get; set; }
        public string UserDefinitionsFilename { get; set; }
        public string VersionsFilename { get; set; }
        public object Tag { get; set; }

        public ComicSettings Settings { get; } = new ComicSettings();

        /// <summary>
        /// The default definitions followed by the user's (those marked IsCustom).
        /// </summary>
        public ComicDatabase Database { get; private set; } = new ComicDatabase();

        /// <summary>
        /// The user's definitions file as loaded, or null when there is none.
        /// </summary>
        public ComicDatabase UserDatabase { get; private set; }

        /// <summary>
        /// Reads the definitions files and the versions. On failure false is returned and what was
        /// loaded before stays.
        /// </summary>
        public bool Load()
        {
            try
            {
                // ReadDatabase throws when the file is missing or malformed, which ends up in the
                // catch before anything here has changed.
                ComicDatabase database = ReadDatabase(DefinitionsFilename);
                ComicDatabase userDatabase = null;
                // A missing user file is not an error; userDatabase stays null and only the
                // defaults load.
                if (UserDefinitionsFilename is not null && System.IO.File.Exists(UserDefinitionsFilename))
                {
                    userDatabase = ReadDatabase(UserDefinitionsFilename);
                }

                lock (_versionsLock)
                {
                    if (_versions is null)
                    {
                        // First load: records come from VersionsFilename, or an empty list when
                        // there is none.
                        _versions = ReadVersions();
                    }
                    else
                    {
                        // A reload keeps what the current definitions hold that isn't saved yet.
                        UpdateVersions();
                    }
                }

                // Setting Parent lets each definition raise its events through this instance.
                foreach (Definition definition in database.Definitions)
                {
                    definition.Parent = this;
                }

                if (userDatabase is not null)
                {
                    // User definitions are appended after the defaults, so Database.Definitions
                    // lists the defaults first; IsCustom is what Save later uses to tell them
                    // apart.
                    foreach (Definition definition in userDatabase.Definitions)
                    {
                        definition.Parent = this;
                        definition.IsCustom = true;
                        database.Definitions.Add(definition);
                    }
                }

                foreach (Definition definition in database.Definitions)
                {
                    // Matching is by exact name. Two definitions with the same name both get the
                    // first matching record.
                    Version version = GetVersionByName(definition.Name);
                    if (version is not null)
                    {
                        definition.Version = version.ComicVersion;
                        definition.IsNew = version.IsNew;
                        definition.IsFavourite = version.IsFavourite;
                    }
                }

                // Database and UserDatabase are replaced only once everything has been read, so a
                // failed load leaves the previous state in place.
                Database = database;
                UserDatabase = userDatabase;
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Writes the default definitions to DefinitionsFilename and the user's to
        /// UserDefinitionsFilename.
        /// </summary>
        public bool Save()
        {
            try
            {
                // A fresh header copy with just the non-custom definitions, so the defaults file
                // never receives the user's comics.
                ComicDatabase defaults = new ComicDatabase
                {
                    Name = Database.Name,
                    Version = Database.Version,
                    PublisherName = Database.PublisherName,
                    PublisherUrl = Database.PublisherUrl,
                    PublishUrl = Database.PublishUrl,
                    News = Database.News,
                    Changelog = Database.Changelog,
                    Definitions = Database.Definitions.FindAll(definition => !definition.IsCustom)
                };
                // The defaults file is written first; if that throws, the user file is not
                // written.
                Write(DatabaseSerializer, defaults, DefinitionsFilename);

                if (UserDatabase is not null && UserDefinitionsFilename is not null)
                {
                    // UserDatabase holds the same Definition objects that Load appended to
                    // Database, so edits made to those objects are written here.
                    Write(DatabaseSerializer, UserDatabase, UserDefinitionsFilename);
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Takes each definition's version, new state and favourite flag into its version record
        /// (making one for a comic that has a version or is a favourite) and writes the records to
        /// VersionsFilename.
        /// </summary>
        public bool SaveVersions()
        {
            // Without a versions file nothing is written and _versions is left as it is.
            if (VersionsFilename is null)
            {
                return false;
            }

            try
            {
                lock (_versionsLock)
                {
                    if (_versions is null)
                    {
                        _versions = new List<Version>();
                    }

                    // Definition state is copied into the records just before writing, so the file
                    // reflects the definitions at this moment.
                    UpdateVersions();
                    Write(VersionsSerializer, _versions, VersionsFilename);
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public Version GetVersionByName(string name)
        {
            lock (_versionsLock)
            {
                if (_versions is null)
                {
                    return null;
                }

                // A linear, case-sensitive search; null before any versions exist or when no
                // record has this name.
                return _versions.Find(version => version.Name == name);
            }
        }

        /// <summary>
        /// Lets responses with headers that break the HTTP rules be read, as some comic sites send
        /// them. Returns false where the runtime has no such setting.
        /// </summary>
        public bool EnableUnsafeHeaderParsing()
        {
            try
            {
                // Looks up an internal .NET Framework configuration type by name; on runtimes that
                // lack it, GetType returns null.
                Type settingsType = typeof(System.Net.Configuration.SettingsSection).Assembly.GetType("System.Net.Configuration.SettingsSectionInternal");
                if (settingsType is null)
                {
                    return false;
                }

                // Section is a static non-public property that returns the settings instance;
                // useUnsafeHeaderParsing is then set on that instance.
                object section = settingsType.InvokeMember("Section", BindingFlags.Static | BindingFlags.GetProperty | BindingFlags.NonPublic, null, null, new object[] { });
                FieldInfo field = settingsType.GetField("useUnsafeHeaderParsing", BindingFlags.NonPublic | BindingFlags.Instance);
                if (section is null || field is null)
                {
                    return false;
                }

                field.SetValue(section, true);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Stops events from reaching their handlers.
        /// </summary>
        public void Dispose()
        {
            // Dropping the handler lists makes every RaiseEvent method a no-op; nothing else is
            // released, so the instance can still load and save.
            CheckingForUpdateStarted = null;
            CheckingForUpdateFinished = null;
            DebugLog = null;
            DeveloperLog = null;
        }

        public void RaiseEventCheckingForUpdateStarted(Definition definition)
        {
            // A reference to this cannot be passed by ref, hence the local copy.
            Comics comics = this;
            CheckingForUpdateStarted?.Invoke(ref comics, ref definition);
        }

        public void RaiseEventCheckingForUpdateFinished(Definition definition)
        {
            Comics comics = this;
            CheckingForUpdateFinished?.Invoke(ref comics, ref definition);
        }

        public void RaiseEvent_DebugLog(LogType logType, Definition definition, string data)
        {
            DebugLog?.Invoke(logType, definition, data);
        }

        public void RaiseEvent_DeveloperLog(DevelopersLogType method, object data)
        {
            DeveloperLog?.Invoke(method, data);
        }

        /// <summary>
        /// Callers hold _versionsLock and make sure _versions is not null. Records for comics no
        /// longer in Database are left untouched.
        /// </summary>
        private void UpdateVersions()
        {
            foreach (Definition definition in Database.Definitions)
            {
                Version version = _versions.Find(item => item.Name == definition.Name);
                if (version is null)
                {
                    // No record is made for a comic with no version that isn't a favourite, which
                    // keeps the file small. For example, a definition with Version "strip42" and
                    // no record gets a new record holding "strip42", while one with Version "" and
                    // IsFavourite false is skipped. An existing record is still updated even when
                    // its comic's version has become empty.
                    if (definition.Version.Length == 0 && !definition.IsFavourite)
                    {
                        continue;
                    }

                    version = new Version(definition.Name);
                    _versions.Add(version);
                }

                version.ComicVersion = definition.Version;
                version.IsNew = definition.IsNew;
                version.IsFavourite = definition.IsFavourite;
            }
        }

        private List<Version> ReadVersions()
        {
            // A missing or unset versions file yields an empty list; a malformed file throws to
            // Load's catch.
            if (VersionsFilename is null || !System.IO.File.Exists(VersionsFilename))
            {
                return new List<Version>();
            }

            using (var reader = new StreamReader(VersionsFilename, Encoding.UTF8))
            {
                return (List<Version>)VersionsSerializer.Deserialize(reader);
            }
        }

        private static ComicDatabase ReadDatabase(string fileName)
        {
            using (var reader = new StreamReader(fileName, Encoding.UTF8))
            {
                return (ComicDatabase)DatabaseSerializer.Deserialize(reader);
            }
        }

        private static void Write(XmlSerializer serializer, object value, string fileName)
        {
            // The empty namespace mapping stops the serializer from adding the xsi and xsd
            // namespace declarations to the root element.
            var namespaces = new XmlSerializerNamespaces();
            namespaces.Add("", "");
            // The file is overwritten, not appended to, and written as UTF-8 without a byte order
            // mark.
            using (var writer = new StreamWriter(fileName, false, new UTF8Encoding(false)))
            {
                serializer.Serialize(writer, value, namespaces);
            }
        }
    }
}
