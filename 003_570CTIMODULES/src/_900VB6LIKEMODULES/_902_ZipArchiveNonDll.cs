/*
 * Opens a ZIP file for reading through System.IO.Compression and lists the files inside it.
 * OpenOnFile creates the FileStream and passes it to the private constructor, which wraps it in a
 * read-mode ZipArchive that leaves the stream open, so Dispose must dispose the archive and then
 * close the stream itself. Files builds a ZipFileInfo for each file entry, skipping folder
 * entries, and each one reads from the shared archive, so its streams need to be used before
 * Dispose.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;

namespace _900VB6LIKEMODULES
{
    /// <summary>
    /// ZIPファイルの読み出し（外部DLLを使わず System.IO.Compression で開く）
    /// </summary>
    public class _902_ZipArchiveNonDll : IDisposable
    {
        private FileStream fs;
        private ZipArchive za;

        //==============================================================================
        // コンストラクタ
        //==============================================================================
        private _902_ZipArchiveNonDll(FileStream _fs)
        {
            fs = _fs;
            // Because leaveOpen is true, disposing za does not close fs; Dispose closes it
            // separately.
            za = new ZipArchive(fs, ZipArchiveMode.Read, true);
        }

        //==============================================================================
        // 関数 OpenOnFile
        //
        // 引数  ZIPファイル名、FileMode、FileAccess、FileShare、streaming（未使用）
        // 戻値　_902_ZipArchiveNonDll（using で閉じる）
        //==============================================================================
        public static _902_ZipArchiveNonDll OpenOnFile(string path, FileMode mode, FileAccess access, FileShare share, bool streaming)
        {
            FileStream f = new FileStream(path, mode, access, share);
            // If the archive can't be read, for example when the file is not a ZIP and ZipArchive
            // throws, the stream is closed so the file handle isn't left open, and the exception
            // is rethrown.
            try
            {
                return new _902_ZipArchiveNonDll(f);
            }
            catch (Exception)
            {
                f.Close();
                throw;
            }
        }

        /// <summary>
        /// 格納ファイルの一覧（フォルダの項目は含まない）
        /// </summary>
        public IEnumerable<ZipFileInfo> Files
        {
            get
            {
                List<ZipFileInfo> ret = new List<ZipFileInfo>();
                foreach (ZipArchiveEntry e in za.Entries)
                {
                    // A folder entry such as "docs/" has an empty Name and is skipped, while
                    // "docs/a.txt" has the Name "a.txt" and is kept.
                    if (e.Name.Length > 0)
                    {
                        ret.Add(new ZipFileInfo(e));
                    }
                }
                // Each get builds a new list, so reading Files twice walks the entries twice.
                return ret;
            }
        }

        public void Dispose()
        {
            za.Dispose();
            fs.Close();
        }

        /// <summary>
        /// 格納ファイル1件（Name はZIP内のパス、区切りは\）
        /// </summary>
        public class ZipFileInfo
        {
            private ZipArchiveEntry entry;

            internal ZipFileInfo(ZipArchiveEntry _entry)
            {
                entry = _entry;
            }

            public string Name
            {
                get
                {
                    // For example "docs/a.txt" becomes "docs\a.txt".
                    return entry.FullName.Replace('/', '\\');
                }
            }

            public Stream GetStream(FileMode mode, FileAccess access)
            {
                // In read mode each call returns a new stream over the decompressed data, and the
                // caller disposes it.
                return entry.Open();
            }
        }
    }
}
