/*
 * Drives EntryPoint and WorkPoint as user demo against the server on localhost: a rejected
 * password, the seeded job 201 and task 101 opened as windows, an unknown job, the route text of
 * job 201, and starting the launcher.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using BrivaVio;
using Xunit;

// Sign-in, forms, routes and the client through BrivaVio, the document-system stand-in and the SQL
// stand-in on localhost.
public class DocSystemTests
{
    const string Server = "localhost", Base = "DocBase";

    static void CloseWindows()
    {
        // The list is copied first, since closing a form removes it from Application.OpenForms
        // during the loop.
        foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
        {
            form.Close();
        }
    }

    [Fact]
    public void WrongPasswordGivesNullAndTheMessage()
    {
        var point = new EntryPoint(Server, Base, "demo");
        Assert.Null(point.GetEntryParams("wrong"));
        Assert.Equal("Неверный пароль или пользователь", point.LastError);
    }

    [Fact]
    public void SeededJobAndTaskFormsOpen()
    {
        var point = new WorkPoint(Server, Base, "demo");
        try
        {
            Assert.True(point.OpenJobForm(201, "demo"), point.LastError);
            Assert.True(point.OpenTaskForm(101, "demo"), point.LastError);
            // The seeded subject is looked for as the text of the first control of any open
            // window.
            Assert.Contains(Application.OpenForms.Cast<Form>(), f => f.Controls[0].Text == "Согласовать договор поставки №17");
        }
        finally
        {
            CloseWindows();
        }
    }

    [Fact]
    public void UnknownJobGivesFalseAndAMessage()
    {
        var point = new WorkPoint(Server, Base, "demo");
        Assert.False(point.OpenJobForm(999, "demo"));
        Assert.Contains("999", point.LastError);
    }

    [Fact]
    public void JobTreeIsTheRouteOfItsTask()
    {
        var point = new WorkPoint(Server, Base, "demo");
        Assert.Equal("Сидоров Сидор (автор) → Демо Пользователь (согласование) → Петров Пётр (согласование)", point.GetStringJobTree(201, "demo"));
    }

    // Under Mono the launcher runs as a mono process whose command line names the program.
    static bool IsLauncher(Process process)
    {
        string cmdline = "/proc/" + process.Id + "/cmdline";
        try
        {
            // /proc exists only on Linux, so elsewhere just the process name decides; a process
            // that exits meanwhile throws and counts as no match.
            return process.ProcessName == "SBLauncher" || (File.Exists(cmdline) && File.ReadAllText(cmdline).Contains("SBLauncher.exe"));
        }
        catch (SystemException)
        {
            return false;
        }
    }

    [Fact]
    public void MainWindowStartsTheLauncher()
    {
        // Ids taken beforehand tell the new launcher from one that was already running.
        var before = Process.GetProcesses().Select(p => p.Id).ToList();
        Assert.True(new WorkPoint(Server, Base, "demo").OpenMainWindow("demo"));
        Process started = null;
        // Polls up to 50 times, 100 ms apart, about five seconds in all, for the launcher to
        // appear.
        for (int i = 0; i < 50 && started == null; i++, Thread.Sleep(100))
        {
            started = Process.GetProcesses().FirstOrDefault(p => !before.Contains(p.Id) && IsLauncher(p));
        }
        Assert.NotNull(started);
        started.Kill();
    }
}
