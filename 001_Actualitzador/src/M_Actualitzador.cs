/*
 * Runs once as an updater: it reads four paths from a fixed local INI file, connects to the shared
 * database and compares the latest published version number with the one recorded for this
 * computer's name. When the computer is unknown or behind, the source folder tree is copied over
 * the destination and a message names the new version. The computer's row is then written with the
 * latest number. Finally the connections are closed and an optional program is launched, while any
 * exception is caught in Main and shown in a message box, which also skips that launch.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data.OleDb;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Actualitzador
{
    [StandardModule]
    internal sealed class M_Actualitzador
    {
        /// <summary>
        /// Local base folder, set by both INI readers before their file is opened; the connection
        /// code also builds the local data file path from it.
        /// </summary>
        internal static string RutaLocal;
        private static string Arxiu_INI;
        private static string Ruta_Origen;
        private static string Ruta_Desti;
        private static string Ruta_BBDD;
        private static string Ruta_PostExe;
        private static string Equip;
        private static string SQL;
        /// <summary>
        /// Latest version read from the version table; it stays 0 when that table has no row, so a
        /// known computer whose stored version is 0 or more is not updated.
        /// </summary>
        private static double VersioUltima;

        [STAThread]
        public static void Main()
        {
            try
            {
                Llegir_Fitxer_INI();

                Equip = My.MyProject.Computer.Name;

                M_Zaltarex_Class.Conectar();
                // Conectar catches its own failures and sets OFFLINE instead, so when the database
                // is unreachable the update step is skipped but the post-run program below still
                // starts.
                if (M_Zaltarex_Class.OFFLINE == false)
                {
                    // Comprovamos la versión del software
                    OleDbCommand Cmd = M_Zaltarex_Class.BD.CreateCommand();
                    SQL = "SELECT VERSIO FROM GALDERIX_VERSIO";
                    Cmd.CommandText = SQL;
                    OleDbDataReader Rs = Cmd.ExecuteReader();
                    if (Rs.Read())
                    {
                        VersioUltima = Conversions.ToDouble(Rs["VERSIO"]);
                    }
                    Rs.Close();
                    Rs = null;
                    Cmd.Dispose();

                    Cmd = M_Zaltarex_Class.BD.CreateCommand();
                    SQL = "SELECT * FROM GALDERIX_USERS WHERE EQUIP = ?";
                    Cmd.CommandText = SQL;
                    // OleDb binds ? placeholders by position, not by parameter name, so the order
                    // of the AddWithValue calls must match the order of ? in the SQL.
                    Cmd.Parameters.AddWithValue("@EQUIP", Equip);
                    Rs = Cmd.ExecuteReader();
                    if (Rs.Read())
                    {
                        // Example: a stored 3.1 against a latest 3.2 copies the files, while a
                        // stored 3.2 skips the copy; the row below is rewritten in both cases.
                        if (Conversions.ToDouble(Rs["VERSIO"]) < VersioUltima)
                        {
                            ActualitzarVersio();
                        }
                        OleDbCommand Cmd2 = M_Zaltarex_Class.BD.CreateCommand();
                        SQL = "UPDATE GALDERIX_USERS SET VERSIO = ? WHERE EQUIP = ?";
                        Cmd2.CommandText = SQL;
                        Cmd2.Parameters.AddWithValue("@VERSIO", VersioUltima);
                        Cmd2.Parameters.AddWithValue("@EQUIP", Equip);
                        Cmd2.ExecuteNonQuery();
                        Cmd2.Dispose();
                        Cmd2 = null;
                    }
                    else
                    {
                        // A computer with no row is always updated and then registered with its
                        // name, the latest version and an empty third column, so the next run
                        // finds it.
                        ActualitzarVersio();
                        OleDbCommand Cmd2 = M_Zaltarex_Class.BD.CreateCommand();
                        SQL = "INSERT INTO GALDERIX_USERS VALUES(?,?,'')";
                        Cmd2.CommandText = SQL;
                        Cmd2.Parameters.AddWithValue("@EQUIP", Equip);
                        Cmd2.Parameters.AddWithValue("@VERSIO", VersioUltima);
                        Cmd2.ExecuteNonQuery();
                        Cmd2.Dispose();
                        Cmd2 = null;
                    }
                    Rs.Close();
                    Rs = null;
                    Cmd.Dispose();
                    Cmd = null;
                }

                M_Zaltarex_Class.Desconectar();
                // The fourth INI line may be empty, which skips the launch; shell execute lets it
                // name a program or a document.
                if (!string.IsNullOrEmpty(Ruta_PostExe)) {
                    ProcessStartInfo P = new ProcessStartInfo();
                    P.FileName = Ruta_PostExe;
                    P.UseShellExecute = true;
                    Process.Start(P);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Updater", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        internal static void Llegir_Fitxer_INI_BBDD()
        {
            // Slots are filled from index 1, so index N holds the file's Nth line and index 0
            // stays empty.
            string[] Dades = new string[4];

            RutaLocal = @"c:\galderix\";

            // Only the first line is read, the database file path, which is handed to the
            // connection module in BBDD.
            FileSystem.FileOpen(1, RutaLocal + "galderix.ini", OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1);
            short I;
            for (I = 1 ; I <= 1 ; ++I)
            {
                Dades[I] = FileSystem.LineInput(1);
            }
            FileSystem.FileClose(1);

            M_Zaltarex_Class.BBDD = Dades[1];
        }

        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        internal static void Llegir_Fitxer_INI()
        {
            string[] Dades = new string[5];

            RutaLocal = @"c:\galderix\";

            Arxiu_INI = "updater.ini";

            FileSystem.FileOpen(1, RutaLocal + Arxiu_INI, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1);
            short I;
            // Reads the first four lines in fixed order: source folder, destination folder, a
            // database path, and the program to run afterwards.
            for (I = 1 ; I <= 4 ; ++I)
            {
                Dades[I] = FileSystem.LineInput(1);
            }
            FileSystem.FileClose(1);

            Ruta_Origen = Dades[1];
            Ruta_Desti = Dades[2];
            Ruta_BBDD = Dades[3];
            Ruta_PostExe = Dades[4];
        }

        /// <summary>
        /// Copies the source folder's entries without recursion, using the Visual Basic Dir
        /// enumerator, which Dir() with no arguments continues until it returns an empty string.
        /// Leading . and .. entries are skipped, and each name is appended to both paths, so both
        /// paths must end with a separator.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        internal static void ActualitzarVersio_Abans()
        {
            String FitxerOrigen = FileSystem.Dir(Ruta_Origen, FileAttribute.Directory);
            while (FitxerOrigen == "." || FitxerOrigen == "..")
            {
                FitxerOrigen = FileSystem.Dir();
            }
            while (Strings.Len(FitxerOrigen) > 0)
            {
                FileSystem.FileCopy(Ruta_Origen + FitxerOrigen, Ruta_Desti + FitxerOrigen);
                FitxerOrigen = FileSystem.Dir();
            }

            MessageBox.Show("Actualització del Programari a la versió " + Conversions.ToString(VersioUltima), "Actualització Automàtica a la última Versió", MessageBoxButtons.OK);
        }

        /// <summary>
        /// Copies the whole source tree over the destination, replacing files of the same name,
        /// then tells the user which version is installed; a copy failure goes to Main's handler
        /// and the message is not shown.
        /// </summary>
        internal static void ActualitzarVersio()
        {
            M_Zaltarex_Class.DirectoryCopy(Ruta_Origen, Ruta_Desti, true);
            MessageBox.Show("Actualització del Programari a la versió " + Conversions.ToString(VersioUltima), "Actualització Automàtica a la última Versió", MessageBoxButtons.OK);
        }
    }
}
