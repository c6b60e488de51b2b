/*
 * Keeps two static string values as plain text in two files whose relative names resolve against
 * the current working directory. Every get reads its whole file and every set rewrites it, with
 * nothing cached.
 */
using System.IO;

namespace testingApp
{
    public class DataProperties
    {
        private static readonly string creatorFile = "creator.txt";
        private static readonly string infoFile = "info.txt";

        private static string ReadFromFile(string path)
        {
            // Any exception below is swallowed, including a missing file, so failures return this
            // empty string and getters don't throw.
            string text = "";
            try
            {
                using (StreamReader sr = new StreamReader(path))
                {
                    // The whole content comes back untrimmed, trailing newlines included.
                    text = sr.ReadToEnd();
                }
            }
            catch { }

            return text;
        }

        private static void WriteToFile(string path, string data)
        {
            // This constructor creates or truncates the file, so a set replaces the previous
            // text; a file that can't be written throws to the caller.
            using (StreamWriter sw = new StreamWriter(path))
            {
                sw.Write(data);
            }
        }

        public static string CreatorName
        {

            get
            {
                return ReadFromFile(creatorFile);
            }

            set
            {
                WriteToFile(creatorFile, value);
            }
        }

        public static string CreatinsInfo
        {

            get
            {
                return ReadFromFile(infoFile);
            }

            set
            {
                WriteToFile(infoFile, value);
            }
        }

    }
}
