/*
 * Keeps a process-wide list of timestamped text log entries in the order they were added, and
 * joins them into one newline-separated string for display.
 */
using System;
using System.Collections.ObjectModel;
using System.Text;

namespace Logging
{
    public static class cLog
    {
        public static Collection<string> colLog = new Collection<string>();

        public static int Count()
        {
            return colLog.Count;
        }

        public static void Add(string LogText)
        {
            // The prefix is minute:second with no padding or hour, so 14:05:07 gives "5:7", and
            // entries from different hours can share a stamp.
            colLog.Add(DateTime.Now.Minute + ":" + DateTime.Now.Second + " " + LogText);
        }

        public static void AddAction(string LogText)
        {
            colLog.Add(DateTime.Now.Minute + ":" + DateTime.Now.Second + " " + LogText);
        }

        public static void AddAction(Exception Ex)
        {
            colLog.Add(DateTime.Now.Minute + ":" + DateTime.Now.Second + " " + Ex.Message);
        }

        public static void AddAction(Exception ex, string Methodbase)
        {
            // With message "Timeout" and Methodbase "Load", this gives "5:7 Timeout in Load".
            colLog.Add(DateTime.Now.Minute + ":" + DateTime.Now.Second + " " + ex.Message + " in " + Methodbase);
        }

        /// <summary>
        /// returns a chronological list of Log entries
        /// </summary>
        public static string EntireLog()
        {
            StringBuilder sb = new StringBuilder();
            // An empty log returns an empty string.
            if (colLog.Count > 0)
            {
                try
                {
                    foreach (string logitem in colLog)
                    {
                        // Every entry, including the last, ends with a newline.
                        sb.Append(logitem + "\n");
                    }
                }
                catch
                {
                }
            }
            return sb.ToString();
        }

        public static void Clear()
        {
            colLog.Clear();
        }
    }
}
