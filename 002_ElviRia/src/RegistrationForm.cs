using System.Windows.Forms;
using JalteVex.EasyIntegration;

/// <summary>
/// Offline activation: opens the licensing library's registration screen for the program's own
/// init chunk, owned by Owner.
/// </summary>
public sealed class RegistrationForm
{
    public Form Owner { get; set; }

    public DialogResult ShowDialog()
    {
        TLLInterface tLLInterface = new TLLInterface(AppResources.LicenseBytes(), ResourceStrings.GetString(1511174983), false);
        tLLInterface.RegistrationFormConfig.Owner = Owner;
        return tLLInterface.ShowRegistrationForm();
    }
}
