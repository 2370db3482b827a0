/*
 * Carries a plug-in's name and shortcut key and three events (Initialize, OnClick, Terminate). The
 * host raises these events through the Perform methods. PerformInitialize stores the host
 * application before it raises Initialize, so DiscrimApp is null until that call.
 */
using System.Windows.Forms;
using System.ComponentModel;

namespace DiscrimSDK
{
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class DiscrimPlugIn : IDiscrimPlugIn
    {
        /// <summary>
        /// Only PerformInitialize assigns this field, so it stays null until the plug-in has been
        /// initialized.
        /// </summary>
        internal IDiscrimApp mDiscrimApp;
        public IDiscrimApp DiscrimApp
        {
            get
            {
                return mDiscrimApp;
            }
        }

        private string mName;
        public string Name
        {
            get
            {
                return mName;
            }
            set
            {
                mName = value;
            }
        }

        private Shortcut mShortcutKey;
        public Shortcut ShortcutKey
        {
            get
            {
                return mShortcutKey;
            }
            set
            {
                mShortcutKey = value;
            }
        }

        #region "Plugin Events"
        public event IDiscrimPlugIn.InitializeEventHandler Initialize;
        public event IDiscrimPlugIn.OnClickEventHandler OnClick;
        public event IDiscrimPlugIn.TerminateEventHandler Terminate;
        #endregion

        #region "Public Plugin Methods"

        /// <summary>
        /// Raises OnClick with the name it is given. PlugInLoader passes the name it matched
        /// against Name. With no handler attached, nothing happens.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void PerformClick(string name)
        {
            if (OnClick != null)
            {
                OnClick(name);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void PerformInitialize(IDiscrimApp App)
        {
            // The host is stored before the event fires, so Initialize handlers that read
            // DiscrimApp already see it.
            mDiscrimApp = App;
            if (Initialize != null)
            {
                Initialize(mDiscrimApp);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void PerformTerminate()
        {
            // With no Terminate handler attached, this does nothing.
            if (Terminate != null)
            {
                Terminate();
            }
        }

        #endregion
    }
}
