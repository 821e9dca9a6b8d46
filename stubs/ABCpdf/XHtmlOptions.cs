// Stand-in for the ABCpdf HTML options: the cache of rendered pages.
using System.Collections.Generic;
using System.IO;

namespace WebSupergoo.ABCpdf8
{
    public class XHtmlOptions
    {
        // Rendered PDFs by URL and layout, shared by all documents as the library's page cache is.
        internal static readonly Dictionary<string, string> Cache = new Dictionary<string, string>();

        /// <summary>When off, every URL is rendered anew.</summary>
        public bool PageCacheEnabled { get; set; } = true;

        /// <summary>Forgets every rendered page kept in the cache.</summary>
        public void PageCacheClear()
        {
            lock (Cache)
            {
                foreach (string file in Cache.Values)
                {
                    try { File.Delete(file); } catch (IOException) { }
                }
                Cache.Clear();
            }
        }
    }
}
