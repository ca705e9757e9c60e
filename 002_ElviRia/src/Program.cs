using System;
using System.Windows.Forms;
using ElviRia;

static class Program
{
    /// <summary>
    /// Sign-in, then the mailbox import, then the dashboard as the main window. Closing either
    /// dialog without OK ends the program. The dashboard is shown modally, as its Cancel button
    /// closes it through DialogResult.
    /// </summary>
    [STAThread]
    static void Main()
    {
        Application.EnableVisualStyles();
        Application.SetCompatibleTextRenderingDefault(false);
        LoginForm login = new LoginForm();
        if (login.ShowDialog() != DialogResult.OK)
        {
            return;
        }
        AccountImportForm import = new AccountImportForm(login.GetExchangeClient());
        if (import.ShowDialog() != DialogResult.OK)
        {
            return;
        }
        new AdminDashboard(import.GetClient(), import.GetAccountNames()).ShowDialog();
    }
}
