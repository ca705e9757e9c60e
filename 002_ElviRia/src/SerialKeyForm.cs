/// <summary>
/// The serial steps that SerialKeyForm.ActivateSerial calls. They do what ActivationForm's steps
/// of the same names do, which this form already has as its machine-ID steps.
/// </summary>
public sealed partial class SerialKeyForm
{
    private void ShowSerialProgress()
    {
        ShowHwidProgress();
    }

    private void OnSerialActivated()
    {
        OnHwidServerError();
    }
}
