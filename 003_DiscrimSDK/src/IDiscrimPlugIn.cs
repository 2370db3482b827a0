/*
 * Contract the loader drives: each Perform method raises its matching event, and ShortcutKey is
 * passed on when a loaded plug-in is announced.
 */
using System.Windows.Forms;

namespace DiscrimSDK
{
    public interface IDiscrimPlugIn
    {
        event InitializeEventHandler Initialize;
        event OnClickEventHandler OnClick;
        event TerminateEventHandler Terminate;

        void PerformInitialize(IDiscrimApp App);
        void PerformTerminate();
        void PerformClick(string name);

        Shortcut ShortcutKey { get; set; }

        delegate void InitializeEventHandler(IDiscrimApp App);
        delegate void OnClickEventHandler(string name);
        delegate void TerminateEventHandler();
    }
}
