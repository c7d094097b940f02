/*
 * Runs tordaRex.exe under Mono as a child process and then checks the sa password by signing in to
 * the master catalog with SQLServerDatabase. The constructor makes a fresh temp folder and Dispose
 * deletes it, so each test starts without a database file. Both the child process and SignsIn find
 * that file through the same environment variable.
 */
using System;
using System.Diagnostics;
using System.IO;
using BelroVan.Data;
using Xunit;

/// <summary>tordaRex run as its README says, on the database stand-in's master catalog.</summary>
public class TordaRexTests : IDisposable
{
    private readonly string _folder = Path.Combine(Path.GetTempPath(), "tordarex-" + Guid.NewGuid().ToString("N"));

    public TordaRexTests()
    {
        Directory.CreateDirectory(_folder);
    }

    public void Dispose()
    {
        // An IOException while deleting is ignored so cleanup cannot fail a test.
        try { Directory.Delete(_folder, true); } catch (IOException) { }
    }

    /// <summary>Runs tordaRex.exe under Mono with the database beside it in the test's folder; returns what it printed.</summary>
    private string Run(string args, string saPassword)
    {
        // The exe path is quoted so a base directory containing spaces stays one argument.
        var start = new ProcessStartInfo("mono", "\"" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tordaRex.exe") + "\" " + args)
        {
            UseShellExecute = false,
            RedirectStandardInput = true,
            RedirectStandardOutput = true,
            WorkingDirectory = _folder,
        };
        start.EnvironmentVariables[SQLServerDatabase.DatabasePathVariable] = Path.Combine(_folder, "BelroVan.db");
        start.EnvironmentVariables[SQLServerDatabase.SaPasswordVariable] = saPassword ?? "";
        using (var p = Process.Start(start))
        {
            // Stdin gets one empty line. Stdout is then read to the end before WaitForExit, since
            // waiting first can block once the output pipe fills.
            p.StandardInput.WriteLine();
            string output = p.StandardOutput.ReadToEnd();
            p.WaitForExit();
            return output;
        }
    }

    private bool SignsIn(string password)
    {
        // The path is set in this process's own environment, so the old value is restored in
        // finally.
        string was = Environment.GetEnvironmentVariable(SQLServerDatabase.DatabasePathVariable);
        Environment.SetEnvironmentVariable(SQLServerDatabase.DatabasePathVariable, Path.Combine(_folder, "BelroVan.db"));
        var db = new SQLServerDatabase();
        try
        {
            // Any exception from Init counts as a failed sign-in.
            db.Init(0, "master", "", "sa", password);
            return true;
        }
        catch (Exception)
        {
            return false;
        }
        finally
        {
            db.Dispose();
            Environment.SetEnvironmentVariable(SQLServerDatabase.DatabasePathVariable, was);
        }
    }

    [Fact]
    public void ChangesTheSaPasswordToTheNewOneAndBack()
    {
        // The first sign-in makes the master catalog with the sa password the setting gives.
        string output = Run("", "OLD_SA_PASSWORD");
        Assert.DoesNotContain("Error", output);
        Assert.True(SignsIn("NEW_SA_PASSWORD"));
        Assert.False(SignsIn("OLD_SA_PASSWORD"));

        // With "-old" and an empty password setting, the run must switch sa back to the old
        // password.
        output = Run("-old", null);
        Assert.DoesNotContain("Error", output);
        Assert.True(SignsIn("OLD_SA_PASSWORD"));
        Assert.False(SignsIn("NEW_SA_PASSWORD"));
    }

    [Fact]
    public void AnotherSaPasswordCannotSignIn()
    {
        string output = Run("", "someone else's");
        Assert.Contains("Error: Could not login to SQL Server!", output);
        // The failed run leaves the catalog with the sa password the setting supplied.
        Assert.True(SignsIn("someone else's"));
    }
}
