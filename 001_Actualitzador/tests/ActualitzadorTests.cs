/*
 * Runs the updater end to end by calling M_Actualitzador.Main on a temporary tree that the
 * constructor seeds with two SQLite databases, two ini files, a source folder and a shell script.
 * Run calls Main while a timer closes each form and records its caption, so message boxes cannot
 * block the test. The tests then check the copied files, the captions, the user row read by Row
 * and the marker file that Launched polls for.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Mono.Data.Sqlite;
using Xunit;

namespace Actualitzador.Tests
{
    // Each test runs the updater's Main, as the program does, in a folder of its own that holds
    // c:/galderix (MONO_IOMAP=all maps c:\galderix\ there), a source folder and a launch script.
    public class ActualitzadorTests
    {
        const string Titol = "Actualització Automàtica a la última Versió";
        /// <summary>
        /// xUnit builds a new instance for each test, so each test gets its own random folder.
        /// </summary>
        readonly string Dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        readonly string Desti;
        readonly List<string> Captions = new List<string>();

        public ActualitzadorTests()
        {
            Desti = Path.Combine(Dir, "desti");
            Directory.CreateDirectory(Path.Combine(Dir, "c:/galderix"));
            Directory.CreateDirectory(Path.Combine(Dir, "origen/sub"));
            File.WriteAllText(Path.Combine(Dir, "origen/sub/b.txt"), "b");
            // The script only creates Dir/launched, which is the proof that the updater started
            // the program.
            File.WriteAllText(Path.Combine(Dir, "launch.sh"), "#!/bin/sh\ntouch '" + Dir + "/launched'\n");
            Process.Start("chmod", "+x " + Dir + "/launch.sh").WaitForExit();
            SqliteConnection.CreateFile(Path.Combine(Dir, "c:/galderix/DadesLocals.mdb"));
            SqliteConnection.CreateFile(Path.Combine(Dir, "c:/galderix/galderix.mdb"));
            // Loads the schema from galderix.sql in the test output and sets the database version
            // to 2.5.
            Sql(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "galderix.sql")) + "INSERT INTO GALDERIX_VERSIO VALUES (2.5)");
            // Gives the source and destination folders, each ending in a slash, then the database
            // path and the program to start.
            Ini("updater.ini", Dir + "/origen/", Desti + "/", @"c:\galderix\galderix.mdb", Dir + "/launch.sh");
            Ini("galderix.ini", @"c:\galderix\galderix.mdb");
            // Relative paths such as c:/galderix now resolve inside Dir.
            Environment.CurrentDirectory = Dir;
            // OFFLINE is static, so it would otherwise carry over from earlier runs in the same
            // process.
            M_Zaltarex_Class.OFFLINE = false;
        }

        void Ini(string name, params string[] lines)
        {
            File.WriteAllLines(Path.Combine(Dir, "c:/galderix", name), lines);
        }

        /// <summary>
        /// Opens a new connection on each call and returns the first column of the first row, or
        /// null when there is no row.
        /// </summary>
        object Sql(string sql)
        {
            using (var con = new SqliteConnection("Data Source=" + Dir + "/c:/galderix/galderix.mdb"))
            {
                con.Open();
                return new SqliteCommand(sql, con).ExecuteScalar();
            }
        }

        // Runs the updater, closing each message box it shows and keeping its caption.
        void Run()
        {
            // Deleting the marker means Launched only sees a launch from this run.
            File.Delete(Path.Combine(Dir, "launched"));
            // This timer ticks through the message loop, so it also fires while a modal box is
            // open; each tick closes only one form.
            using (var timer = new System.Windows.Forms.Timer { Interval = 100, Enabled = true })
            {
                timer.Tick += (s, e) =>
                {
                    var forms = Application.OpenForms;
                    if (forms.Count == 0) return;
                    Captions.Add(forms[forms.Count - 1].Text);
                    forms[forms.Count - 1].Close();
                };
                M_Actualitzador.Main();
            }
        }

        bool Launched()
        {
            // Polls for about 3 seconds, 30 tries at 100 ms, because the script runs as a separate
            // process.
            for (int i = 0; i < 30 && !File.Exists(Path.Combine(Dir, "launched")); i++) Thread.Sleep(100);
            return File.Exists(Path.Combine(Dir, "launched"));
        }

        string Row()
        {
            return Sql("SELECT EQUIP || '|' || VERSIO || '|' || PERFIL FROM GALDERIX_USERS") as string;
        }

        [Fact]
        public void NewMachineIsCopiedRecordedAndLaunched()
        {
            Run();
            Assert.True(File.Exists(Path.Combine(Desti, "sub/b.txt")));
            Assert.Equal(new[] { Titol }, Captions);
            // A new machine is stored with version 2.5 and an empty profile.
            Assert.Equal(Environment.MachineName + "|2.5|", Row());
            Assert.True(Launched());
        }

        [Fact]
        public void KnownMachineIsCopiedOnlyWhenBehind()
        {
            Sql("INSERT INTO GALDERIX_USERS VALUES ('" + Environment.MachineName + "', 1, 'P')");
            Run();
            Assert.True(File.Exists(Path.Combine(Desti, "sub/b.txt")));
            Assert.Equal(Environment.MachineName + "|2.5|P", Row());

            Directory.Delete(Desti, true);
            // Sets the database version to 2, which is behind the recorded 2.5, so nothing is
            // copied and the row is set to 2.0.
            Sql("DELETE FROM GALDERIX_VERSIO; INSERT INTO GALDERIX_VERSIO VALUES (2)");
            Run();
            Assert.False(Directory.Exists(Desti));
            // Captions holds the captions from both runs, so this shows the second run displayed
            // no box.
            Assert.Equal(new[] { Titol }, Captions);
            Assert.Equal(Environment.MachineName + "|2.0|P", Row());
        }

        [Fact]
        public void OfflineSkipsTheCheckAndStillLaunches()
        {
            // A missing database file makes the run go offline.
            Ini("galderix.ini", @"c:\galderix\missing.mdb");
            Run();
            Assert.True(Launched());
            File.Delete(Path.Combine(Dir, "c:/galderix/galderix.ini"));
            M_Zaltarex_Class.OFFLINE = false;
            Run();
            Assert.True(Launched());
            Assert.False(Directory.Exists(Desti));
            // Neither offline run copied files, showed a box or wrote a user row.
            Assert.Empty(Captions);
            Assert.Null(Row());
        }

        [Fact]
        public void NothingIsLaunchedWithoutAProgramOrUpdaterIni()
        {
            // The last two lines are empty, so files are still copied but nothing is started.
            Ini("updater.ini", Dir + "/origen/", Desti + "/", "", "");
            Run();
            Assert.False(Launched());
            Assert.True(File.Exists(Path.Combine(Desti, "sub/b.txt")));

            File.Delete(Path.Combine(Dir, "c:/galderix/updater.ini"));
            Captions.Clear();
            Run();
            Assert.Equal(new[] { "Updater" }, Captions);
        }
    }
}
