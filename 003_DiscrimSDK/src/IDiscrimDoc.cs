/*
 * Contract for one open code document: its RichTextBox text and selection, file load and save,
 * bookmarks, syntax coloring, the gutter, and the basic and quick viewers. Events report file load
 * and save, viewer closing and document closing. Other events hand plug-ins the IDiscrimParser
 * when parsing starts and the IDiscrimViewer when a viewer is initialised.
 */
using System.Windows.Forms;

namespace DiscrimSDK
{
    public interface IDiscrimDoc
    {
        event AfterFileLoadEventHandler AfterFileLoad;
        event AfterFileSaveEventHandler AfterFileSave;
        event ViewerClosedEventHandler ViewerClosed;
        event BeforeCloseEventHandler BeforeClose;

        /// <summary>
        /// Neither IDiscrimApp nor IDiscrimDoc exposes a parser as a property, so plug-ins get the
        /// IDiscrimParser only from this event's argument.
        /// </summary>
        event OnStartParsingEventHandler OnStartParsing;
        event OnInitViewerEventHandler OnInitViewer;

        #region Properties

        bool AllowViewerInteraction { get; set; }

        bool IsBookmarked(int lineNumber);

        RichTextBox RTB { get; }
        int LineCount { get; }
        int LineNumber { get; }
        bool QuickViewerIsVisible { get; set; }
        bool GutterVisible { get; set; }
        bool BasicViewerIsVisible { get; set; }
        #endregion
        #region Properties

        bool SaveFile(string sFileName);

        /// <summary>
        /// By default the description is "PlugIn operation" and allowUndo is true; EndBulkUpdate's
        /// own colorText default is true.
        /// </summary>
        bool BeginBulkUpdate(string description = "PlugIn operation", bool allowUndo = true);

        void EndBulkUpdate(bool colorText = true);

        void Close(bool save = false, bool suppressDirtyFlag = false);

        void AddBookmark();

        void DeleteBookmark(int lineNumber);

        void DeleteAllBookmarks();

        void GotoNextBookmark();

        void GotoBookmark(int lineNumber);

        /// <summary>
        /// Both viewer initialisers default to an empty code fragment at position 0, 0 and return
        /// an IDiscrimViewer, the same type OnInitViewer delivers.
        /// </summary>
        IDiscrimViewer InitBasicViewer(string codeFragment = "", int X = 0, int Y = 0);
        void HideBasicViewer();

        IDiscrimViewer InitQuickViewer(string codeFragment = "", int X = 0, int Y = 0);
        void HideQuickViewer();
        void SetViewerSelectionHits(int rangeLnStart, int rangeLnEnd);
        void ScrollToCenter(int lineNumber);
        void ScrollSiblingsIfEnabled();
        bool ColorByMode { get; set; }
        bool ScrollSync { get; set; }

        void LoadScheme(string schemeName);
        void ColorRangeText(bool force = false, bool buildGutter = true);
        void ColorOneLine(int line);
        void ColorAll(bool force = false);
        string FileName { get; set; }
        bool Dirty { get; set; }
        bool IsReadOnly { get; set; }

        void ReLoadFile();
        void LoadFile(string sFileName, bool reload = false);
        void BuildGutterGraphics(bool force = false, bool init = false);
        /// <summary>
        /// Takes a character position and a line position, the same pair of ints that
        /// IDiscrimViewer.OnParseError reports.
        /// </summary>
        void ShowSyntaxError(int charPos, int linePos);
        void HighlightLine(int lineNumber);
        void HighlightRange(int startPosition, int lengthOfChars);
        void ClearLineHighlight();

        string LineText { get; set; }
        string AllText { get; set; }
        int SelectionStart { get; set; }
        bool DoReplaceSelected(string sText, bool highlight);
        bool DoDeleteSelected();

        string SelectedText { get; set; }
        int SelectionLength { get; set; }

        #endregion Properties

        /// <summary>
        /// Document events pass the document itself, as sender or doc, so one handler can serve
        /// several open documents.
        /// </summary>
        delegate void AfterFileLoadEventHandler(IDiscrimDoc sender, string filename);
        delegate void AfterFileSaveEventHandler(IDiscrimDoc sender, string filename);
        delegate void BeforeCloseEventHandler(IDiscrimDoc doc);
        delegate void OnInitViewerEventHandler(IDiscrimViewer viewer);
        delegate void OnStartParsingEventHandler(IDiscrimParser parser);
        delegate void ViewerClosedEventHandler(string formName);
    }
}
