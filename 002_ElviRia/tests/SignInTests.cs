/*
 * Exercises LoginForm by filling its fields, pressing Proceed and pumping messages until a
 * condition chosen by each test holds, with the mail store variable set as in the dashboard tests.
 * The last test calls the private token method by reflection instead of going through the form.
 */
using System;
using System.IO;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows.Forms;
using Xunit;

public class SignInTests
{
    private static LoginForm SignIn(string clientId, string email, bool modern, Dialogs dialogs, Func<LoginForm, bool> done)
    {
        Environment.SetEnvironmentVariable("ELVIRIA_MAILSTORE", UI.RepoPath("stubs/mailstore"));
        LoginForm login = new LoginForm();
        dialogs.Ignore(login);
        login.Show();
        UI.Get<TextBox>(login, "clientIdTextBox").Text = clientId;
        UI.Get<TextBox>(login, "tenantIdTextBox").Text = "tenant";
        UI.Get<TextBox>(login, "clientSecretTextBox").Text = "secret";
        UI.Get<TextBox>(login, "emailTextBox").Text = email;
        UI.Get<RadioButton>(login, "modernAuthRadioButton").Checked = modern;
        UI.Click(login, "ProceedButton_Click");
        // The result is not there when the click returns, so the condition decides when the test
        // may inspect the form.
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
            // A successful sign-in shows no message box.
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
        // As under a debugger: a control touched off its own thread throws.
        Control.CheckForIllegalCrossThreadCalls = true;
        try
        {
            using (Dialogs dialogs = new Dialogs())
            using (LoginForm login = SignIn("client", "nobody@contoso.example", false, dialogs, form => dialogs.Messages.Count == 1))
            {
                Assert.Equal("Please check the entered details.", dialogs.Messages[0]);
                // The fields are cleared after the message appears, so the test pumps again until
                // the email box is empty.
                UI.PumpUntil(() => UI.Get<TextBox>(login, "emailTextBox").Text == string.Empty);
                Assert.Equal(string.Empty, UI.Get<TextBox>(login, "clientIdTextBox").Text);
                Assert.NotEqual(DialogResult.OK, login.DialogResult);
            }
        }
        finally
        {
            // The flag is static and global, so it is reset even when an assertion fails;
            // otherwise later tests would throw on cross-thread access.
            Control.CheckForIllegalCrossThreadCalls = false;
        }
    }

    [Fact]
    public void EmptyFieldShowsItsMessageAndStopsTheSignIn()
    {
        using (Dialogs dialogs = new Dialogs())
        using (LoginForm login = SignIn(string.Empty, "admin@contoso.example", false, dialogs, form => dialogs.Messages.Count == 1))
        {
            // Pumping one more second lets any further message or late result show up before the
            // checks.
            DateTime settled = DateTime.Now.AddSeconds(1);
            UI.PumpUntil(() => DateTime.Now > settled);
            Assert.Equal(new[] { "Please enter your client Id." }, dialogs.Messages);
            Assert.False(UI.Get<PictureBox>(login, "loadingPictureBox").Visible);
            Assert.Null(login.GetExchangeClient());
        }
    }

    [Fact]
    public void TokenRequestSendsTheTenantIdAsTenantId()
    {
        TextWriter console = Console.Out;
        StringWriter written = new StringWriter();
        // Console output goes into a synchronized writer, since it may be written from another
        // thread, and is restored in finally.
        Console.SetOut(TextWriter.Synchronized(written));
        try
        {
            AppSettings settings = new AppSettings();
            settings.SetClientId("client");
            settings.SetTenantId(string.Empty);
            settings.SetClientSecret("secret");
            // AcquireAccessTokenAsync is private and static, so it is found by reflection and
            // invoked with no instance.
            MethodInfo acquire = typeof(LoginForm).GetMethod("AcquireAccessTokenAsync", BindingFlags.Static | BindingFlags.NonPublic);
            // Result blocks until the task ends; an empty tenant id gives a null token and a
            // console line instead of a request.
            Assert.Null(((Task<string>)acquire.Invoke(null, new object[] { settings })).Result);
            Assert.Contains("No tenant id was given.", written.ToString());
        }
        finally
        {
            Console.SetOut(console);
        }
    }
}
