/*
 * Host-application contract given to plug-ins at initialization: open documents, creating and
 * opening documents, window layout, the DatFolder path, and notifications around document
 * activation, closing and command runs.
 */
using System.Collections.Generic;
using System.Windows.Forms;

namespace DiscrimSDK
{
    public interface IDiscrimApp
    {
        event AfterDocumentActivateEventHandler AfterDocumentActivate;

        event BeforeDocumentCloseEventHandler BeforeDocumentClose;

        event BeforeCommandRunEventHandler BeforeCommandRun;

        event AfterCommandRunEventHandler AfterCommandRun;

        IDiscrimDoc NewDocument();

        IDiscrimDoc OpenFile(string fileName);

        IDiscrimDoc Document { get; }

        List<IDiscrimDoc> Documents { get; }

        string DatFolder { get; }

        void ArrangeWindows(MdiLayout tileMode);

        /// <summary>
        /// Cancel is passed by ref, so a handler can change it and later handlers in the invocation
        /// list see the updated value.
        /// </summary>
        delegate void BeforeCommandRunEventHandler(string commandName, ref bool cancel);
        delegate void AfterCommandRunEventHandler(string commandName);
        delegate void BeforeDocumentCloseEventHandler(IDiscrimDoc activeDoc);
        delegate void AfterDocumentActivateEventHandler(IDiscrimDoc activeDoc);
    }
}
