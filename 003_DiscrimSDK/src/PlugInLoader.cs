/*
 * Scans a folder for .dll files and loads each one. For each assembly it creates the first type
 * that implements an interface named IDiscrimPlugIn, names it after the assembly, initializes it
 * with the host and keeps it in a list. The host hears of each browsable plug-in through
 * OnPlugInLoaded, along with a matching .png image if one exists. A failure in one file is
 * reported through OnLoadError and loading moves on to the next file. PerformClick routes a click
 * by name, TerminateAllPlugIns ends and clears the list, and CallNewDoc and CallOpenFile let host
 * handlers set a shared active document by reference.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.IO;
using System.Drawing;

namespace DiscrimSDK
{
    public class PlugInLoader
    {
        public delegate void OnInitPlugInsEventHandler(IDiscrimApp host);
        public delegate void OnLoadErrorEventHandler(Exception ex);
        public delegate void OnPlugInLoadedEventHandler(string name,
                                                        Bitmap image,
                                                        System.Windows.Forms.Shortcut shortcut);
        public delegate void OnRequestArrangeWindowsEventHandler(System.Windows.Forms.MdiLayout tileMode);
        /// <summary>
        /// The ref parameter lets a handler replace the loader's active document.
        /// </summary>
        public delegate void OnRequestFileNewEventHandler(ref IDiscrimDoc doc);
        public delegate void OnRequestFileOpenEventHandler(string fileName, ref IDiscrimDoc doc);
        public delegate void OnTerminatePlugInsEventHandler();

        #region "Events"
        public event OnInitPlugInsEventHandler OnInitPlugIns;
        public event OnLoadErrorEventHandler OnLoadError;
        public event OnPlugInLoadedEventHandler OnPlugInLoaded;
        public event OnTerminatePlugInsEventHandler OnTerminatePlugIns;

        public event OnRequestFileOpenEventHandler OnRequestFileOpen;
        public event OnRequestFileNewEventHandler OnRequestFileNew;
        public event OnRequestArrangeWindowsEventHandler OnRequestArrangeWindows;
        #endregion

        /// <summary>
        /// Holds the plug-in currently being loaded. IsPlugInBrowsable reads this field, so it must
        /// be set first.
        /// </summary>
        private DiscrimPlugIn mPlugIn;
        private List<IDiscrimPlugIn> mPlugins;
        /// <summary>
        /// CallNewDoc and CallOpenFile share this field. If no handler assigns it, it keeps its
        /// last value.
        /// </summary>
        private IDiscrimDoc mActiveDoc;
        private IDiscrimApp mDiscrimApp;

        public PlugInLoader(IDiscrimApp mdi)
        {
            mPlugins = new List<IDiscrimPlugIn>();
            mDiscrimApp = mdi;
        }

        /// <summary>
        /// This flag is static, so all loaders share it. It becomes true once any browsable plug-in
        /// loads, and no shown code resets it.
        /// </summary>
        private static bool mLoaded = false;
        public static bool Loaded
        {
            get
            {
                return mLoaded;
            }
        }

        public IDiscrimApp DiscrimApp
        {
            get
            {
                return mDiscrimApp;
            }
        }

        /// <summary>
        /// Only the first plug-in whose Name equals the name exactly is clicked. An unmatched name
        /// does nothing.
        /// </summary>
        public void PerformClick(string name)
        {
            foreach (DiscrimPlugIn plug in mPlugins)
            {
                if (plug.Name == name)
                {
                    plug.PerformClick(name);
                    return;
                }
            }
        }

        public void TerminateAllPlugIns()
        {
            foreach (DiscrimPlugIn plug in mPlugins)
            {
                plug.PerformTerminate();
            }

            // OnTerminatePlugIns fires only if there were plug-ins. Because the list is cleared
            // afterwards, a second call raises nothing.
            if (mPlugins.Count > 0 && OnTerminatePlugIns != null)
            {
                OnTerminatePlugIns();
            }

            mPlugins.Clear();
        }

        /// <summary>
        /// Without a handler, this returns the current active document unchanged.
        /// </summary>
        internal IDiscrimDoc CallNewDoc()
        {
            if (OnRequestFileNew != null)
            {
                OnRequestFileNew(ref mActiveDoc);
            }
            return mActiveDoc;
        }

        internal IDiscrimDoc CallOpenFile(string fileName)
        {
            if (OnRequestFileOpen != null)
            {
                OnRequestFileOpen(fileName, ref mActiveDoc);
            }
            return mActiveDoc;
        }
        /// <summary>
        /// An exception from listing the folder is raised before the per-file try, so it does not
        /// reach OnLoadError.
        /// </summary>
        public void LoadPlugIns(string folder)
        {
            foreach (string DLLFile in Directory.GetFiles(folder))
            {
                try
                {
                    // The match ignores case, so "Tools.DLL" is loaded too.
                    if (DLLFile.EndsWith(".dll", StringComparison.InvariantCultureIgnoreCase))
                    {
                        Assembly DLL = Assembly.LoadFile(DLLFile);
                        mPlugIn = FindInterface(DLL);
                        if (mPlugIn != null)
                        {
                            // The name is the assembly's simple name, not the file name.
                            mPlugIn.Name = DLL.GetName().Name;
                            // The plug-in is initialized and listed even when it is not browsable.
                            // Browsability only decides whether the host is told and whether
                            // mLoaded is set.
                            mPlugIn.PerformInitialize(mDiscrimApp);
                            mPlugins.Add(mPlugIn);
                            if (IsPlugInBrowsable())
                            {
                                if (OnPlugInLoaded != null)
                                {
                                    // The image file is opened only when its bitmap is handed on.
                                    Bitmap image = null;
                                    // The extension is swapped, so "C:\p\Tools.dll" looks for
                                    // "C:\p\Tools.png".
                                    string imageFile = DLLFile.Substring(0, DLLFile.LastIndexOf('.')) + ".png";
                                    if (System.IO.File.Exists(imageFile))
                                    {
                                        image = (Bitmap)Image.FromFile(Path.GetFullPath(imageFile));
                                    }
                                    OnPlugInLoaded(mPlugIn.Name, image, mPlugIn.ShortcutKey);
                                }
                                // The flag is set even when no OnPlugInLoaded handler is attached.
                                mLoaded = true;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // If no handler is attached, the error is dropped. A plug-in added before the
                    // failure stays in the list.
                    if (OnLoadError != null)
                    {
                        OnLoadError(ex);
                    }
                }
            }
        }

        /// <summary>
        /// Returns true unless the plug-in's own type declares Browsable(false). Inherited
        /// attributes are not searched.
        /// </summary>
        private bool IsPlugInBrowsable()
        {
            bool allowed = true;
            if (mPlugIn.GetType().GetCustomAttributes(typeof(System.ComponentModel.BrowsableAttribute), false).Length > 0)
            {
                allowed = ((System.ComponentModel.BrowsableAttribute)mPlugIn.GetType().GetCustomAttributes(typeof(System.ComponentModel.BrowsableAttribute), false)[0]).Browsable;
            }
            return allowed;
        }

        private DiscrimPlugIn FindInterface(Assembly DLL)
        {
            // Types are checked in the order the assembly returns them, and the interface is
            // matched by name only. CreateInstance ignores case and needs a parameterless
            // constructor. If no type matches, the method returns null.
            foreach (Type T in DLL.GetTypes())
            {
                if (T.GetInterface("IDiscrimPlugIn") != null)
                {
                    return (DiscrimPlugIn)DLL.CreateInstance(T.FullName, true);
                }
            }
            return null;
        }
    }
}
