namespace GalviLix.Bootstrap.Control
{
    /// <summary>
    /// The button of the Bootstrap controls; Form1 uses only what the WinForms button has.
    /// </summary>
    public class Button : System.Windows.Forms.Button
    {
    }
}
