using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Reaches the forms' private controls and handlers the way their designers wire them, and
/// pumps the UI thread while a test waits.
/// </summary>
internal static class UI
{
    public static T Get<T>(object target, string field)
    {
        return (T)target.GetType().GetField(field, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(target);
    }

    public static void Click(object target, string handler)
    {
        MethodInfo method = target.GetType().GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic);
        object args = method.GetParameters()[1].ParameterType == typeof(EventArgs) ? EventArgs.Empty : null;
        method.Invoke(target, new object[] { null, args });
    }

    public static void PumpUntil(Func<bool> done)
    {
        DateTime end = DateTime.Now.AddSeconds(30);
        while (!done())
        {
            Assert.True(DateTime.Now < end, "timed out");
            Application.DoEvents();
            Thread.Sleep(20);
        }
    }

    public static string RepoPath(string relative)
    {
        string dir = AppDomain.CurrentDomain.BaseDirectory;
        while (!File.Exists(Path.Combine(dir, "ElviRia.slnx")))
        {
            dir = Path.GetDirectoryName(dir);
        }
        return Path.Combine(dir, relative);
    }

    public static string TempFolder()
    {
        string path = Path.Combine(Path.GetTempPath(), "elviria-test-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(path);
        return path;
    }
}

/// <summary>
/// Answers the dialogs that open while a test runs: records each message box's text and closes it
/// with Answer; other new forms are recorded and handed to OnForm.
/// </summary>
internal sealed class Dialogs : IDisposable
{
    private readonly System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 50 };
    private readonly HashSet<Form> seen = new HashSet<Form>();
    public readonly List<string> Messages = new List<string>();
    public readonly List<Form> Forms = new List<Form>();
    public DialogResult Answer = DialogResult.OK;
    public Action<Form> OnForm = form => form.Close();

    public Dialogs()
    {
        timer.Tick += Tick;
        timer.Start();
    }

    public void Ignore(Form form)
    {
        seen.Add(form);
    }

    private void Tick(object sender, EventArgs e)
    {
        foreach (Form form in Application.OpenForms.Cast<Form>().ToArray())
        {
            if (!form.Visible || !seen.Add(form))
            {
                continue;
            }
            if (form.GetType().Name == "MessageBoxForm")
            {
                Messages.Add(UI.Get<string>(form, "msgbox_text"));
                form.DialogResult = Answer;
            }
            else
            {
                Forms.Add(form);
                OnForm(form);
            }
        }
    }

    public void Dispose()
    {
        timer.Dispose();
    }
}

/// <summary>
/// Answers on the licence server address that the program's init chunk names.
/// </summary>
internal sealed class LicenseServerListener : IDisposable
{
    private readonly HttpListener listener = new HttpListener();
    public readonly List<string> Requests = new List<string>();

    public LicenseServerListener(string answer)
    {
        listener.Prefixes.Add("http://localhost:8931/");
        listener.Start();
        new Thread(() =>
        {
            try
            {
                while (true)
                {
                    HttpListenerContext context = listener.GetContext();
                    lock (Requests)
                    {
                        Requests.Add(new StreamReader(context.Request.InputStream).ReadToEnd());
                    }
                    byte[] body = Encoding.UTF8.GetBytes(answer);
                    context.Response.OutputStream.Write(body, 0, body.Length);
                    context.Response.Close();
                }
            }
            catch (Exception)
            {
            }
        }) { IsBackground = true }.Start();
    }

    public void Dispose()
    {
        listener.Close();
    }
}
