/*
 * Checks AccountImportForm's CSV upload and its Next, Cancel and help-link handlers, calling them
 * by name on a form built with no Exchange client.
 */
using System.IO;
using System.Windows.Forms;
using Xunit;

public class ImportTests
{
    [Fact]
    public void UploadListsTheFirstColumnOfEachLineAndNextCloses()
    {
        string csv = Path.Combine(UI.TempFolder(), "mailboxes.csv");
        File.WriteAllLines(csv, new[] { "alice@contoso.example,Alice", "bob@contoso.example" });
        // Any form the upload opens is dismissed with its accept button.
        using (Dialogs dialogs = new Dialogs { OnForm = form => ((Button)form.AcceptButton).PerformClick() })
        using (AccountImportForm import = new AccountImportForm(null))
        {
            UI.Get<OpenFileDialog>(import, "openCsvFileDialog").FileName = csv;
            UI.Click(import, "UploadButton_Click");
            // Only the text before the first comma is kept, and a line with no comma is taken
            // whole.
            Assert.Equal(new[] { "alice@contoso.example", "bob@contoso.example" }, import.GetAccountNames());
            Assert.Equal(2, UI.Get<ListView>(import, "mailboxListView").Items.Count);
            UI.Click(import, "NextButton_Click");
            Assert.Equal(DialogResult.OK, import.DialogResult);
        }
    }

    [Fact]
    public void NextRefusesAnEmptyPathAndAnEmptyList()
    {
        using (Dialogs dialogs = new Dialogs())
        using (AccountImportForm import = new AccountImportForm(null))
        {
            UI.Click(import, "NextButton_Click");
            UI.Get<TextBox>(import, "csvPathTextBox").Text = "typed.csv";
            UI.Click(import, "NextButton_Click");
            // The empty path gives the first message and a typed path with nothing uploaded gives
            // the second; neither click sets a DialogResult.
            Assert.Equal(new[] { "Please select the mailboxes to separate.", "Please upload a CSV file containing the user mailboxes." }, dialogs.Messages);
            Assert.Equal(DialogResult.None, import.DialogResult);
            UI.Click(import, "CancelButton_Click");
            Assert.Equal(DialogResult.Cancel, import.DialogResult);
        }
    }

    [Fact]
    public void HelpLinkOpensTheSplashWindow()
    {
        using (Dialogs dialogs = new Dialogs())
        using (AccountImportForm import = new AccountImportForm(null))
        {
            UI.Click(import, "HelpVideoLinkLabel_LinkClicked");
            // The help link opens exactly one form, the splash window.
            Assert.IsType<SplashForm2>(Assert.Single(dialogs.Forms));
        }
    }
}
