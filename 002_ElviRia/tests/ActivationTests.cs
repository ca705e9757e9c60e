/*
 * Drives the activation forms and the options dialog through the UI helper, which reaches private
 * controls and handlers by name. The activation tests start a LicenseServerListener with one fixed
 * reply, then check the messages shown and the requests it recorded, in order.
 */
using System.Windows.Forms;
using Xunit;

public class ActivationTests
{
    [Fact]
    public void TrialRefusalShowsTheServersText()
    {
        using (LicenseServerListener server = new LicenseServerListener("REFUSED\nNo trial for this machine."))
        using (Dialogs dialogs = new Dialogs())
        using (ActivationForm activation = new ActivationForm())
        {
            dialogs.Ignore(activation);
            activation.Show();
            UI.Click(activation, "buttonTrial_Click");
            // The trial button being enabled again, together with the one captured message, marks
            // the end of the round trip to the server.
            UI.PumpUntil(() => UI.Get<Button>(activation, "buttonTrial").Enabled && dialogs.Messages.Count == 1);
            // ResourceStrings.GetString returns "#" plus the id, and the reply's text after its
            // first line is appended with no separator.
            Assert.Equal("#1511169156No trial for this machine.", dialogs.Messages[0]);
            Assert.Contains("action=trial", server.Requests[0]);
        }
    }

    [Fact]
    public void RefusedSerialTurnsTheButtonToMachineIdAndItsRefusalBringsTheSerialBack()
    {
        using (LicenseServerListener server = new LicenseServerListener("REFUSED\nUnknown serial."))
        using (ActivationForm activation = new ActivationForm())
        {
            activation.Show();
            TextBox serial = UI.Get<TextBox>(activation, "textSerial");
            Label hint = UI.Get<Label>(activation, "labelSerialHint");
            serial.Text = "ABC-123";
            UI.Click(activation, "buttonSerialActivate_Click");
            UI.PumpUntil(() => hint.Text == "#1511175816");
            Assert.False(serial.Visible);
            UI.Click(activation, "buttonSerialActivate_Click");
            UI.PumpUntil(() => serial.Visible);
            Assert.Contains("action=serial", server.Requests[0]);
            Assert.Contains("action=hwid", server.Requests[1]);
        }
    }

    [Fact]
    public void SerialKeyFormClearsARefusedSerial()
    {
        using (LicenseServerListener server = new LicenseServerListener("REFUSED\nUnknown serial."))
        using (SerialKeyForm form = new SerialKeyForm())
        {
            form.Show();
            TextBox serial = UI.Get<TextBox>(form, "textSerial");
            serial.Text = "ABC-123";
            UI.Click(form, "buttonSerialActivate_Click");
            UI.PumpUntil(() => UI.Get<Label>(form, "labelSerialHint").Text == "#1511175802");
            Assert.Equal(string.Empty, serial.Text);
            Assert.True(UI.Get<Button>(form, "buttonSerialActivate").Enabled);
        }
    }

    [Fact]
    public void OptionsDialogKeepsTheValuesOnlyOnOk()
    {
        using (OptionsDialog options = new OptionsDialog())
        {
            CheckBox limit = UI.Get<CheckBox>(options, "limitCheckBox");
            limit.Checked = true;
            Assert.True(UI.Get<GroupBox>(options, "limitGroupBox").Enabled);
            UI.Get<NumericUpDown>(options, "limitNumericUpDown").Value = 42;
            UI.Click(options, "OnCancelButtonClick");
            Assert.False(options.GetLimitEnabled());
            UI.Click(options, "OnOkButtonClick");
            Assert.True(options.GetLimitEnabled());
            Assert.Equal(42, options.GetLimitValue());
            Assert.Equal(DialogResult.OK, options.DialogResult);
        }
    }
}
