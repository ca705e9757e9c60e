using System.Windows.Forms;

/// <summary>
/// The serial steps that SerialKeyForm.ActivateSerial calls, as ActivationForm has them.
/// </summary>
public sealed partial class SerialKeyForm
{
    private void ShowSerialProgress()
    {
        buttonSerialActivate.Enabled = false;
        UseWaitCursor = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511175466);
    }

    private void OnSerialActivated()
    {
        if (new RegistrationForm
        {
            Owner = this
        }.ShowDialog() == DialogResult.OK)
        {
            DialogResult = DialogResult.OK;
            Close();
        }
        UseWaitCursor = false;
        buttonSerialActivate.Enabled = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511174973);
    }
}
