/*
 * Holds the shared database connections and a recursive folder copier for the updater entry point.
 * Conectar reads the database path from the INI file into BBDD, opens the local data file and then
 * the main database. Any failure sets OFFLINE instead of throwing, so callers must check it before
 * using BD. Desconectar closes whichever connections are still open.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Data.OleDb;
using System.IO;
namespace Actualitzador
{
    [StandardModule]
    internal sealed class M_Zaltarex_Class
    {
        internal const string INI = "galderix.ini";
        /// <summary>
        /// Database file path, taken from the first line of the shared INI file before BD is
        /// opened.
        /// </summary>
        internal static string BBDD;
        public static OleDbConnection BD = new OleDbConnection();
        public static OleDbConnection DL = new OleDbConnection();
        /// <summary>
        /// Set true when reading the INI file or opening either connection throws; nothing here
        /// resets it, and Desconectar relies on it to skip closing BD.
        /// </summary>
        public static bool OFFLINE = false;

        internal static void Conectar()
        {
            try {
                // Lee la ruta de la base de datos del fichero INI
                M_Actualitzador.Llegir_Fitxer_INI_BBDD();
                
                // Abre la base de datos de datos locales
                ObrirDadesLocals();
                // Abre la base de datos de galderix
                ObrirBBDD();
            }
            catch (Exception)
            {
                OFFLINE = true;
            }
        }

        /// <summary>
        /// DL is opened before BD, so if the local data file fails to open, BD is never tried and
        /// stays unopened.
        /// </summary>
        internal static void ObrirDadesLocals()
        {
            DL = new OleDbConnection();
            DL.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" + 
                                  "Persist Security Info=False;" + 
                                  "Data Source=" + M_Actualitzador.RutaLocal + "DadesLocals.mdb";
            DL.Open();
        }

        internal static void ObrirBBDD()
        {
            BD = new OleDbConnection();
            BD.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" +
                                  "Jet OLEDB:Database Password=DB_PASSWORD;" +
                                  "Persist Security Info=False;" +
                                  "Data Source=" + BBDD;
            BD.Open();
        }

        public static void Desconectar()
        {
            if (DL.State != ConnectionState.Closed)
            {
                TancarDadesLocals();
            }
            // BD is closed only when online, because in offline mode it may never have been
            // opened.
            if (OFFLINE == false && BD.State != ConnectionState.Closed)
                TancarBBDD();
        }

        public static void DirectoryCopy(string sourceDirName, string destDirName, bool copySubDirs)
        {
            // Get the subdirectories for the specified directory.
            DirectoryInfo dir = new DirectoryInfo(sourceDirName);
            DirectoryInfo[] dirs = dir.GetDirectories();

            if (!dir.Exists)
            {
                throw new DirectoryNotFoundException(
                    "Source directory does not exist or could not be found: "
                    + sourceDirName);
            }

            // If the destination directory doesn't exist, create it. 
            if (!Directory.Exists(destDirName))
            {
                Directory.CreateDirectory(destDirName);
            }

            // Get the files in the directory and copy them to the new location.
            FileInfo[] files = dir.GetFiles();
            // Copies with overwrite set, so existing files at the destination are replaced instead
            // of raising an error.
            foreach (FileInfo file in files)
            {
                string temppath = Path.Combine(destDirName, file.Name);
                file.CopyTo(temppath, true);
            }

            // Copy subdirectories
            if (copySubDirs == true)
            {
                // Recurses using destination paths built with Path.Combine, so neither argument
                // needs a trailing separator; for example, source\bin\x.dll lands at
                // dest\bin\x.dll.
                foreach (DirectoryInfo subdir in dirs)
                {
                    string temppath = Path.Combine(destDirName, subdir.Name);
                    DirectoryCopy(subdir.FullName, temppath, copySubDirs);
                }
            }
        }

        internal static void TancarDadesLocals()
        {
            DL.Close();
            DL.Dispose();
        }

        internal static void TancarBBDD()
        {
            BD.Close();
            BD.Dispose();
        }
    }
}
