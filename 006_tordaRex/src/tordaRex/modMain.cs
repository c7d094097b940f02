/*
 * Resets the SQL Server 'sa' login password from the console. It scans the command line for an
 * "old" switch, logs into the master database as sa by trying one stored password and then the
 * other, and runs sp_password to set whichever password the switch selects. Login or change errors
 * are printed rather than thrown, and the program waits for input before exiting.
 */
using System;

namespace tordaRex
{
    internal static class modMain
    {
        [STAThread]
        public static void Main()
        {
            string sql;
            bool useOldPassword = false;
            string serverName = "";
            Console.WriteLine("");
            try
            {
                // Splitting on '-' turns "tordaRex -old" into "tordaRex " and "old", so the switch
                // matches after trimming spaces and lowercasing.
                string[] parts = Environment.CommandLine.Split(new char[] { '-' });
                for (int i = 0; i < parts.Length; i++)
                {
                    if (parts[i].Trim(' ').ToLower() == "old")
                    {
                        useOldPassword = true;
                    }
                }
            }
            catch (Exception)
            {
            }

            try
            {
                Console.WriteLine("");
                Console.WriteLine("Changing the 'sa' password ...");
                // Trying both passwords lets the tool log in whichever password sa currently has;
                // ExecSQL confirms the connection works before continuing.
                try
                {
                    BelroVan.Business.Globals.SQLServer.Init(0, "master", serverName, "sa", "OLD_SA_PASSWORD");
                    BelroVan.Business.Globals.SQLServer.ExecSQL("USE MASTER");
                }
                catch (Exception)
                {
                    try
                    {
                        BelroVan.Business.Globals.SQLServer.Init(0, "master", serverName, "sa", "NEW_SA_PASSWORD");
                        BelroVan.Business.Globals.SQLServer.ExecSQL("USE MASTER");
                    }
                    catch (Exception)
                    {
                        throw new Exception("Could not login to SQL Server!");
                    }
                }

                // Passing @old = NULL sets the new password without supplying the current one.
                if (useOldPassword)
                {
                    sql = "Exec sp_password @old = NULL, @new = 'OLD_SA_PASSWORD', @loginame = 'sa'";
                }
                else
                {
                    sql = "Exec sp_password @old = NULL, @new = 'NEW_SA_PASSWORD', @loginame = 'sa'";
                }
                BelroVan.Business.Globals.SQLServer.ExecSQL(sql);
            }
            catch (Exception ex)
            {
                Console.WriteLine("");
                Console.WriteLine("Error: " + ex.Message);
            }

            Console.WriteLine("");
            Console.WriteLine("Press any key to continue ...");
            // Keeps the console window open until a line is entered.
            Console.ReadLine();
        }
    }
}
