namespace GalviLix.Bootstrap.Control
{
    using System.ComponentModel;
    using System.ComponentModel.Design;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;
    using System.Windows.Forms.Design;

    /// <summary>
    /// Provides a control to indicate important messages to the user.
    /// </summary>
    [DefaultEvent("IsDismissedChanged")]
    public class Alert : Control
    {
    }
}
