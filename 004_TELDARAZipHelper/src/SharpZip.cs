/*
 * Packs a single file or a whole directory tree into a ZIP archive with SharpZipLib, and extracts
 * archives into a directory. Each file is read whole into memory and written as one entry. Folder
 * compression recurses through subdirectories and names each entry by its path relative to the
 * starting folder. Extraction reads entries in order from a ZipInputStream and passes each name
 * through GetEntryPath, which rejects names that resolve outside the destination. CompressFolder
 * and Decompress return the elapsed time as text.
 */
using System;
using System.Collections.Generic;
using ICSharpCode.SharpZipLib.Zip;
using System.IO;

namespace TELDARA.ZipHelper
{
    public class SharpZip
    {


        /// <summary>
        /// 压缩文件
        /// </summary>
        /// <param name="sourceFilePath"></param>
        /// <param name="targetFilePath"></param>

        public static void CompressFile(string sourceFilePath, string targetFilePath,bool deleteSourceAfterComplted=false )
        {
            // A missing or empty source returns quietly, and no archive is created.
            if (string.IsNullOrEmpty(sourceFilePath) || !File.Exists(sourceFilePath))
                return;

            // A bare target file name gives an empty directory, so nothing is created and the file
            // lands in the current directory.
            string dir = Path.GetDirectoryName(targetFilePath);
            if(!string.IsNullOrEmpty(dir) && !Directory.Exists(dir))
                Directory.CreateDirectory(dir);
            
            ZipOutputStream zipStream = new ZipOutputStream(File.Create(targetFilePath));
            FileInfo fi = new FileInfo(sourceFilePath);
            // The entry is named by file name only, so the archive holds one entry at its root.
            ZipEntry entry = new ZipEntry(fi.Name);
            FileStream fs = File.OpenRead(sourceFilePath);
            // The whole file goes into one buffer; Convert.ToInt32 throws OverflowException for
            // files longer than int.MaxValue bytes.
            byte[] buffer = new byte[Convert.ToInt32(fs.Length)];
            fs.Read(buffer, 0, (int)fs.Length);
            entry.DateTime = fi.LastWriteTime;
            entry.Size = fs.Length;
            fs.Close();
            zipStream.PutNextEntry(entry);
            zipStream.Write(buffer, 0, buffer.Length);

            // Finish writes the archive's central directory, and the source is deleted only after
            // the archive is closed.
            zipStream.Finish();
            zipStream.Close();
            if (deleteSourceAfterComplted)
                File.Delete(sourceFilePath);
        }


        private static void UncompressZip(string sFile, string targetFilePath)
        {
            ZipInputStream zipStream = new ZipInputStream(File.OpenRead(sFile));
            ZipEntry entry;

            while ((entry = zipStream.GetNextEntry()) != null)
            {
                FileStream fs = File.Create(GetEntryPath(targetFilePath, entry.Name));
                long size = entry.Size;
                // The buffer matches the entry's declared size, or is 4096 bytes when the size is
                // unknown or zero; a 10240-byte entry gets a 10240-byte buffer.
                byte[] data = new byte[size > 0 ? size : 4096];
                while (true)
                {
                    // Read returns 0 at the end of the current entry, not the end of the archive,
                    // which ends the copy loop.
                    size = zipStream.Read(data, 0, data.Length);
                    if (size > 0)
                        fs.Write(data, 0, (int)size);
                    else
                        break;
                }
                fs.Close();
            }

        }

        public static string CompressFolder(string srcDir, string destZipFile,string filter)
        {
            DateTime start = DateTime.Now;

            ZipOutputStream zipStream = new ZipOutputStream(File.Create(destZipFile));
            // srcDir is passed as both current and root folder, so entry names start relative to
            // it.
            AddFilesFoldersToZip(srcDir, srcDir, filter, ref zipStream);

            zipStream.Finish();
            zipStream.Flush();
            zipStream.Close();

            DateTime end = DateTime.Now;
            return ((end - start).TotalMilliseconds).ToString("F") + " ms";
        }

        /// <summary>
        /// 压缩目录
        /// </summary>
        /// <param name="srcDir"></param>
        /// <param name="rootDir"></param>
        /// <param name="zos"></param>
        /// <param name="filter"></param>
        public static void AddFilesFoldersToZip(string srcDir, string rootDir, string filter, ref ZipOutputStream zos)
        {
            // The filter is a search pattern such as "*.txt". Subdirectories are recursed whatever
            // the filter is, and folders with no matching files add no entries.
            string[] filenames = Directory.GetFiles(srcDir, filter);
            foreach (string file in filenames)
            {
                zos.SetLevel(9);
                FileInfo fi = new FileInfo(file);
                // With root C:\data, srcDir C:\data\logs and file a.txt, the name is
                // "\logs/a.txt"; files directly in the root get "/a.txt".
                ZipEntry entry = new ZipEntry(srcDir.Remove(0, rootDir.Length) + "/" + fi.Name);
                FileStream fs = File.OpenRead(file);
                byte[] buffer = new byte[Convert.ToInt32(fs.Length)];
                fs.Read(buffer, 0, (int)fs.Length);
                entry.DateTime = fi.LastWriteTime;
                entry.Size = fs.Length;
                fs.Close();
                zos.PutNextEntry(entry);
                zos.Write(buffer, 0, buffer.Length);
                buffer = null;
            }
            // Files are added before recursing, so a folder's entries come before its subfolders'
            // entries.
            foreach (string dir in Directory.GetDirectories(srcDir))
            {
                AddFilesFoldersToZip(dir, rootDir, filter, ref zos);
            }

        }

        public static string Decompress(string zipFile, string destDir)
        {
            DateTime start = DateTime.Now;

            ZipInputStream zipStream = new ZipInputStream(File.OpenRead(zipFile));
            ZipEntry entry;

            while ((entry = zipStream.GetNextEntry()) != null)
            {
                string path = GetEntryPath(destDir, entry.Name);
                FileInfo fileInfo = new FileInfo(path);
                // The parent folder is created before the IsDirectory check, so a directory entry
                // such as "logs/" still produces an empty folder.
                if (!Directory.Exists(fileInfo.DirectoryName))
                    Directory.CreateDirectory(fileInfo.DirectoryName);
                if (entry.IsDirectory)
                    continue;

                FileStream fs = File.Create(path);
                long size = entry.Size;
                byte[] data = new byte[size > 0 ? size : 4096];
                while (true)
                {
                    size = zipStream.Read(data, 0, data.Length);
                    if (size > 0)
                        fs.Write(data, 0, (int)size);
                    else
                        break;
                }
                fs.Close();
            }
            DateTime end = DateTime.Now;
            TimeSpan ts = end - start;
            return (ts.TotalMilliseconds).ToString("F") + " ms";

        }

        private static string GetEntryPath(string baseDir, string entryName)
        {
            // An empty baseDir means the current directory. The trailing separator makes a sibling
            // such as C:\out2 fail the prefix check against C:\out.
            string root = Path.GetFullPath(string.IsNullOrEmpty(baseDir) ? Directory.GetCurrentDirectory() : baseDir);
            if (!root.EndsWith(Path.DirectorySeparatorChar.ToString()))
                root += Path.DirectorySeparatorChar;
            string path = Path.GetFullPath(Path.Combine(root, entryName));
            // An entry "..\x.txt" under C:\out resolves to C:\x.txt, fails this case-insensitive
            // check and throws.
            if (!path.StartsWith(root, StringComparison.OrdinalIgnoreCase))
                throw new InvalidDataException("Entry is outside the target directory: " + entryName);
            return path;
        }
    }
}
