using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Aspose.Email.Clients;
using Aspose.Email.Clients.Exchange.WebService;
using ElviRia;
using Xunit;

public class ExportTests
{
    private static string[] Export(AdminExportProgress export, string destination)
    {
        using (export)
        {
            Assert.Equal(DialogResult.OK, export.ShowDialog());
        }
        return Directory.GetFiles(destination, "*", SearchOption.AllDirectories)
            .Select(file => Path.GetDirectoryName(file).Substring(destination.Length).TrimStart('/') + "/*" + Path.GetExtension(file))
            .OrderBy(shape => shape, StringComparer.Ordinal).ToArray();
    }

    [Theory]
    [InlineData("pst", "/*.pst")]
    [InlineData("smbox", "/*.mbox")]
    [InlineData("dmbox", "alice@contoso.example/*.mbox|alice@contoso.example/*.mbox|alice@contoso.example/Inbox/*.mbox")]
    [InlineData("msg", "alice@contoso.example/Inbox/*.msg|alice@contoso.example/Inbox/*.msg|alice@contoso.example/Inbox/Projects/*.msg|alice@contoso.example/Sent Items/*.msg")]
    [InlineData("eml", "alice@contoso.example/Inbox/*.eml|alice@contoso.example/Inbox/*.eml|alice@contoso.example/Inbox/Projects/*.eml|alice@contoso.example/Sent Items/*.eml")]
    [InlineData("contacts", "alice@contoso.example/Contacts/*.vcf")]
    [InlineData("calendar", "alice@contoso.example/Calendar/*.ics")]
    public void EachKindWritesItsFilesUnderTheDestination(string kind, string expected)
    {
        string destination = UI.TempFolder();
        IEWSClient client = DashboardTests.SampleClient();
        string[] files = Export(new AdminExportProgress(client, new List<string> { "alice@contoso.example" }, kind, destination, false), destination);
        Assert.Equal(expected.Split('|'), files);
    }

    [Fact]
    public void DateFilterKeepsOnlyMessagesDatedWithinTheRange()
    {
        string destination = UI.TempFolder();
        IEWSClient client = DashboardTests.SampleClient();
        // The range ends at 8:00 on 1 December, but only dates are compared, so that whole day
        // counts.
        Export(new AdminExportProgress(client, new List<string> { "alice@contoso.example" }, "smbox", destination,
            true, new DateTime(2025, 1, 1), new DateTime(2025, 12, 1, 8, 0, 0), false), destination);
        string[] lines = File.ReadAllLines(Path.Combine(destination, "alice@contoso.example.mbox"));
        // Each message in an MBOX starts with a From separator line, so two such lines mean two
        // messages passed the filter.
        Assert.Equal(2, lines.Count(line => line.StartsWith("From ")));
    }

    [Fact]
    public void DemoExportsOnlyTheFirstItemsOfEachFolder()
    {
        string store = UI.TempFolder();
        string inbox = Directory.CreateDirectory(Path.Combine(store, "demo@contoso.example", "Inbox")).FullName;
        // Twelve messages, DemoLimit plus two, all with the same date, are placed in one Inbox of
        // a fresh store.
        for (int i = 0; i < AdminExportProgress.DemoLimit + 2; i++)
        {
            File.WriteAllText(Path.Combine(inbox, i + ".eml"), "Subject: " + i + "\r\nDate: Mon, 02 Jun 2025 14:30:00 +0000\r\n\r\nBody\r\n");
        }
        Environment.SetEnvironmentVariable("ELVIRIA_MAILSTORE", store);
        IEWSClient client = EWSClient.GetEWSClient("https://outlook.office365.com/EWS/Exchange.asmx", new OAuthNetworkCredential("demo@contoso.example", "token"));
        List<string> mailboxes = new List<string> { "demo@contoso.example" };
        string demo = UI.TempFolder();
        // The demo run keeps ten files; the full run keeps all twelve.
        Assert.Equal(AdminExportProgress.DemoLimit, Export(new AdminExportProgress(client, mailboxes, "eml", demo, true), demo).Length);
        string full = UI.TempFolder();
        Assert.Equal(AdminExportProgress.DemoLimit + 2, Export(new AdminExportProgress(client, mailboxes, "eml", full, false), full).Length);
    }

    [Fact]
    public void UnknownMailboxEndsTheExportWithAnError()
    {
        IEWSClient client = DashboardTests.SampleClient();
        using (AdminExportProgress export = new AdminExportProgress(client, new List<string> { "nobody@contoso.example" }, "eml", UI.TempFolder(), false))
        {
            // The export thread catches the failure for the unknown address and closes the dialog
            // with Abort.
            Assert.Equal(DialogResult.Abort, export.ShowDialog());
        }
    }
}
