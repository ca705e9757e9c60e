using System;
using System.IO;
using System.Windows.Forms;
using Xunit;

public class SignInTests
{
    private static LoginForm SignIn(string clientId, string email, bool modern, Dialogs dialogs, Func<LoginForm, bool> done, string tenantId = "tenant")
    {
        Environment.SetEnvironmentVariable("ELVIRIA_MAILSTORE", UI.RepoPath("stubs/mailstore"));
        LoginForm login = new LoginForm();
        dialogs.Ignore(login);
        login.Show();
        UI.Get<TextBox>(login, "clientIdTextBox").Text = clientId;
        UI.Get<TextBox>(login, "tenantIdTextBox").Text = tenantId;
        UI.Get<TextBox>(login, "clientSecretTextBox").Text = "secret";
        UI.Get<TextBox>(login, "emailTextBox").Text = email;
        UI.Get<RadioButton>(login, "modernAuthRadioButton").Checked = modern;
        UI.Click(login, "ProceedButton_Click");
        UI.PumpUntil(() => done(login));
        return login;
    }

    [Fact]
    public void SampleTenantSignsInWithAnExchangeClient()
    {
        using (Dialogs dialogs = new Dialogs())
        using (LoginForm login = SignIn("client", "admin@contoso.example", false, dialogs, form => form.DialogResult == DialogResult.OK))
        {
            Assert.NotNull(login.GetExchangeClient());
            Assert.Equal("admin@contoso.example", login.GetMailboxAddress());
            Assert.Empty(dialogs.Messages);
        }
    }

    [Fact]
    public void ModernAuthenticationWithoutAStoredLicenceSignsIn()
    {
        using (Dialogs dialogs = new Dialogs())
        using (LoginForm login = SignIn("client", "admin@contoso.example", true, dialogs, form => form.DialogResult == DialogResult.OK))
        {
            Assert.Equal("modern", login.GetAuthMode());
        }
    }

    [Fact]
    public void RefusedSignInAsksToCheckTheDetailsAndClearsTheFields()
    {
        using (Dialogs dialogs = new Dialogs())
        using (LoginForm login = SignIn("client", "nobody@contoso.example", false, dialogs, form => dialogs.Messages.Count == 1))
        {
            Assert.Equal("Please check the entered details.", dialogs.Messages[0]);
            UI.PumpUntil(() => UI.Get<TextBox>(login, "emailTextBox").Text == string.Empty);
            Assert.Equal(string.Empty, UI.Get<TextBox>(login, "clientIdTextBox").Text);
            Assert.NotEqual(DialogResult.OK, login.DialogResult);
        }
    }

    [Fact]
    public void EmptyFieldShowsItsMessageAndTheTokenlessSignInIsRefused()
    {
        using (Dialogs dialogs = new Dialogs())
        using (LoginForm login = SignIn(string.Empty, "admin@contoso.example", false, dialogs, form => dialogs.Messages.Count == 2))
        {
            Assert.Equal("Please enter your client Id.", dialogs.Messages[0]);
            Assert.Contains("401", dialogs.Messages[1]);
            Assert.Null(login.GetExchangeClient());
        }
    }

    [Fact]
    public void EmptyTenantIdIsWhatTheSignInServiceRefuses()
    {
        TextWriter console = Console.Out;
        StringWriter written = new StringWriter();
        Console.SetOut(TextWriter.Synchronized(written));
        try
        {
            using (Dialogs dialogs = new Dialogs())
            using (LoginForm login = SignIn("client", "admin@contoso.example", false, dialogs, form => dialogs.Messages.Count == 2, string.Empty))
            {
                Assert.Equal("Please enter the tenant ID.", dialogs.Messages[0]);
                Assert.Contains("No tenant id was given.", written.ToString());
            }
        }
        finally
        {
            Console.SetOut(console);
        }
    }
}
