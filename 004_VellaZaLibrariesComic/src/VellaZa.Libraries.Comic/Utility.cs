using System;
using System.Drawing;
using System.Web;
using Microsoft.VisualBasic.FileIO;

namespace VellaZa.Libraries.Comic.Utility
{
    public static class File
    {
        // Windows' set as well as the running system's, so names are the same on every system.
        private static readonly char[] InvalidFileNameChars = (new string(System.IO.Path.GetInvalidFileNameChars()) + "\\/:*?\"<>|").ToCharArray();

        /// <summary>
        /// Returns the name with every character that a file name can't hold removed.
        /// </summary>
        public static string ValidateFileName(string fileName)
        {
            if (fileName is null)
            {
                return "";
            }

            string[] parts = fileName.Split(InvalidFileNameChars);
            return string.Concat(parts);
        }

        public static bool Exists(string fileName)
        {
            return fileName is not null && System.IO.File.Exists(fileName);
        }

        /// <summary>
        /// Deletes the file, to the recycle bin when asked. Returns false when it couldn't be
        /// deleted; nothing is thrown.
        /// </summary>
        public static bool Delete(string fileName, bool toRecycleBin)
        {
            try
            {
                if (!Exists(fileName))
                {
                    return false;
                }

                if (toRecycleBin)
                {
                    FileSystem.DeleteFile(fileName, UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin);
                }
                else
                {
                    System.IO.File.Delete(fileName);
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }

    public static class Path
    {
        public static bool Exists(string path)
        {
            return path is not null && System.IO.Directory.Exists(path);
        }

        public static void Create(string path)
        {
            System.IO.Directory.CreateDirectory(path);
        }

        /// <summary>
        /// The last part of a path or URL, without slashes: "archive" for
        /// "http://host/comics/archive/", "page.html" for "http://host/comics/page.html".
        /// </summary>
        public static string GetLastPath(string path)
        {
            if (path is null)
            {
                return null;
            }

            string trimmed = path.TrimEnd('/', '\\');
            int last = trimmed.LastIndexOfAny(new[] { '/', '\\' });
            return trimmed.Substring(last + 1);
        }
    }

    public static class Imaging
    {
        private static readonly string[] SupportedExtensions = { ".jpg", ".jpeg", ".png", ".gif", ".bmp" };

        /// <summary>
        /// Whether the file name or URL (its query left aside) ends in an image extension.
        /// </summary>
        public static bool IsSupportedImage(string fileName)
        {
            if (fileName is null)
            {
                return false;
            }

            int query = fileName.IndexOfAny(new[] { '?', '#' });
            if (query >= 0)
            {
                fileName = fileName.Substring(0, query);
            }

            foreach (string extension in SupportedExtensions)
            {
                if (fileName.EndsWith(extension, StringComparison.OrdinalIgnoreCase))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The extension (".png", ".jpg", ".gif", ".bmp" or ".tif") that the file's content shows,
        /// or null when the file is missing, unreadable or of no known image format.
        /// </summary>
        public static string GetImageFormatExtension(string fileName)
        {
            byte[] head = new byte[4];
            try
            {
                if (!File.Exists(fileName))
                {
                    return null;
                }

                using (var stream = System.IO.File.OpenRead(fileName))
                {
                    if (stream.Read(head, 0, head.Length) < head.Length)
                    {
                        return null;
                    }
                }
            }
            catch (Exception)
            {
                return null;
            }

            if (head[0] == 0x89 && head[1] == 'P' && head[2] == 'N' && head[3] == 'G') return ".png";
            if (head[0] == 0xFF && head[1] == 0xD8) return ".jpg";
            if (head[0] == 'G' && head[1] == 'I' && head[2] == 'F') return ".gif";
            if (head[0] == 'B' && head[1] == 'M') return ".bmp";
            if ((head[0] == 'I' && head[1] == 'I' && head[2] == 42) || (head[0] == 'M' && head[1] == 'M' && head[3] == 42)) return ".tif";
            return null;
        }

        /// <summary>
        /// Loads the image into memory, so the file stays free to be moved or deleted. Returns null
        /// when it can't be read as an image; that is logged through the definition when given.
        /// </summary>
        public static Image LoadImage(string fileName, Definition definition)
        {
            try
            {
                byte[] data = System.IO.File.ReadAllBytes(fileName);
                // The stream must live as long as the image, so it is not disposed here.
                return Image.FromStream(new System.IO.MemoryStream(data));
            }
            catch (Exception ex)
            {
                if (definition is not null && definition.Parent is not null)
                {
                    definition.Parent.RaiseEvent_DebugLog(LogType.Warning, definition, "Could not load the image " + fileName + ": " + ex.Message);
                }
                return null;
            }
        }
    }

    public static class String
    {
        public static string UrlEncode(string text)
        {
            return HttpUtility.UrlEncode(text);
        }

        public static string UrlDecode(string text)
        {
            return HttpUtility.UrlDecode(text);
        }
    }
}
