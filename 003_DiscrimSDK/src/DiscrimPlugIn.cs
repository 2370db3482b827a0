/*
 * A type in a plug-in assembly is loaded only if it can be cast to this class. The plug-in
 * subscribes to Initialize, OnClick and Terminate, and the host raises them through the Perform
 * methods. PlugInLoader sets Name and calls PerformInitialize once while loading. It calls
 * PerformClick when a matching name is clicked and PerformTerminate at shutdown. The host passed
 * to PerformInitialize is kept and exposed through DiscrimApp.
 */
using System.Windows.Forms;
using System.ComponentModel;

namespace DiscrimSDK
{
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class DiscrimPlugIn : IDiscrimPlugIn
    {
        /// <summary>
        /// Private delegate fields back the three events through explicit add and remove accessors,
        /// and each stays null until a handler subscribes.
        /// </summary>
        private IDiscrimPlugIn.InitializeEventHandler InitializeEvent;
        private IDiscrimPlugIn.OnClickEventHandler OnClickEvent;
        private IDiscrimPlugIn.TerminateEventHandler TerminateEvent;

        internal IDiscrimApp mDiscrimApp;
        public IDiscrimApp DiscrimApp
        {
            get
            {
                return mDiscrimApp;
            }
        }

        private string mName;
        /// <summary>
        /// Name is not part of IDiscrimPlugIn; the loader overwrites it with the assembly's simple
        /// name and matches clicks against it.
        /// </summary>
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
        public event IDiscrimPlugIn.InitializeEventHandler Initialize
        {
            add { InitializeEvent += value; }
            remove { InitializeEvent -= value; }
        }
        public event IDiscrimPlugIn.OnClickEventHandler OnClick
        {
            add { OnClickEvent += value; }
            remove { OnClickEvent -= value; }
        }
        public event IDiscrimPlugIn.TerminateEventHandler Terminate
        {
            add { TerminateEvent += value; }
            remove { TerminateEvent -= value; }
        }
        #endregion

        #region "Public Plugin Methods"

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void PerformClick(string name)
        {
            // With no subscribers the click does nothing.
            if (OnClickEvent != null)
            {
                OnClickEvent(name);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void PerformInitialize(IDiscrimApp App)
        {
            // The host is stored before Initialize is raised, so handlers can already read
            // DiscrimApp.
            mDiscrimApp = App;
            if (InitializeEvent != null)
            {
                InitializeEvent(mDiscrimApp);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public void PerformTerminate()
        {
            if (TerminateEvent != null)
            {
                TerminateEvent();
            }
        }

        #endregion
    }
}
