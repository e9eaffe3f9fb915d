/*
 * Creates each missing folder of a file path's directory part, parents first; the last segment is
 * treated as a file name.
 */
using System;
using System.IO;

namespace ChatBoxProject
{
    public class IOHelper
    {
        public static void Paving(string path)
        {
            int lastIndex = path.LastIndexOf(Path.DirectorySeparatorChar);
            // No separator means there is no folder part to create.
            if (lastIndex < 0)
            {
                return;
            }

            path = path.Substring(0, lastIndex);

            // The search starts past the root; for a\b\c.txt the loop creates a, then the final
            // check creates a\b.
            int index = path.IndexOf(Path.DirectorySeparatorChar, (Path.GetPathRoot(path) ?? string.Empty).Length);
            while (index >= 0)
            {
                string folder = path.Substring(0, index);

                if (folder.Length > 0 && !Directory.Exists(folder))
                {
                    Directory.CreateDirectory(folder);
                }

                index = path.IndexOf(Path.DirectorySeparatorChar, index + 1);
            }

            if (!Directory.Exists(path))
            {
                Directory.CreateDirectory(path);
            }
        }
    }
}
