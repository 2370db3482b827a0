' Hosts a VBScript engine inside a Windows Forms user control and registers the control with the
' engine as the "Application" object, so scripts can read and edit a rich text box and call back
' into the host form and application. The constructor creates the engine. LoadMainScript reads
' Main.vbs from the source folder and hands it to AddCode, which loads it and collects the
' procedure names through LoadProccs, after which Run calls a named procedure. Engine errors pass
' through Script_Error to On_ScriptError, while .NET exceptions raise On_Error. RTB must be set
' before the editing properties, LoadScheme or the Run method are used, since they work on that
' text box or its parent.
Imports System.ComponentModel

Public Class MG_ScriptContainer

#Region "Declaration"

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared by all containers: the first LoadProccs on any instance sets it True, and nothing
    ''' here sets it back.
    ''' </summary>
    Private Shared mAllowed As Boolean = False

    Event On_Error(ByVal e As Exception)
    Event On_ScriptError(ByVal e As ScriptError)
    Event After_LoadProccs()

    Private WithEvents mScript As MSScriptControl.ScriptControl
    Private mParams() As Object
    Private mSourceFile As String
    Private mSourceFolder As String
    Private mProccArray() As String
    ''' <summary>
    ''' Cleared only when building the engine throws, so callers can test it; most methods also exit
    ''' quietly when mScript is Nothing.
    ''' </summary>
    Public IsInstalled As Boolean = True
    Private mApp As Object
    Private mForm As Object
    Private mScriptRTB As MG_RichTextBox

#End Region

#Region "Types"

    ''' <summary>
    ''' Holds a copy of the engine's error fields, so handlers still have the details after
    ''' Script_Error resets the engine and clears its error.
    ''' </summary>
    Structure ScriptError
        Dim Source As String
        Dim Description As String
        Dim Text As String
        Dim Column As Long
        Dim Line As Long
        Dim Number As Long
    End Structure

#End Region

    Public Sub New(ByVal theApp As Object)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Try
            mScript = New MSScriptControl.ScriptControlClass()
            ' The handler is attached through the COM event interface; Script_Error takes no
            ' arguments and reads the details from mScript.Error instead.
            AddHandler CType(mScript, MSScriptControl.DScriptControlSource_Event).Error, AddressOf Script_Error

            With mScript
                .Language = "VbScript"
                .UseSafeSubset = True
                .Timeout = 2000
            End With

            mApp = theApp
        Catch
            IsInstalled = False
        End Try
    End Sub

    Public Shared ReadOnly Property Allowed() As Boolean
        Get
            Return mAllowed
        End Get
    End Property

#Region "Proccedures"

    Public ReadOnly Property ProccNames() As String()
        Get
            Return mProccArray
        End Get
    End Property

    Public WriteOnly Property RTB() As MG_RichTextBox
        Set(ByVal Value As MG_RichTextBox)
            ' Releases any lock the previous text box may still hold before replacing it; the new
            ' box's parent becomes the target of LoadScheme.
            If Not mScriptRTB Is Nothing Then
                mScriptRTB.UnLock()
            End If
            mScriptRTB = Value
            mForm = mScriptRTB.Parent
        End Set
    End Property

    'Method: Run
    'Purpose: Runs a preloaded script
    Public Function Run(ByVal sProccName As String, ByVal sParams As String, Optional ByVal allowUndo As Boolean = True) As Boolean

        Try
            If mScript Is Nothing Then Exit Function
            With mScriptRTB

                ' With parameters, the whole string goes to the procedure as a single argument,
                ' and its comma-split pieces are kept in mParams.
                If sParams.Length > 0 Then
                    mParams = sParams.Split(",")
                    mScript.Run(sProccName, sParams)
                Else
                    mScript.Run(sProccName)
                End If
            End With
        Catch e As Exception
            RaiseEvent On_Error(e)
        End Try
    End Function

    'Method: AddCode
    'Purpose: Add script and read procedures
    Public Function AddCode(ByVal sCode As String) As Boolean
        Try
            If mScript Is Nothing Then Exit Function
            mScript.AddCode(sCode)
            ' Names are re-read after every addition, so ProccNames lists all procedures the
            ' engine holds so far.
            Call LoadProccs()
        Catch e As Exception
            RaiseEvent On_Error(e)
        End Try
    End Function

    Public Property SourceFile() As String
        Get
            Return mSourceFile
        End Get
        Set(ByVal Value As String)
            ' Appends the extension only when it is missing, e.g. "Main" becomes "Main.vbs" while
            ' "MAIN.VBS" is kept as given.
            If Value.ToLower.EndsWith(".vbs", StringComparison.OrdinalIgnoreCase) Then
                mSourceFile = Value
            Else
                mSourceFile = Value & ".vbs"
            End If
        End Set
    End Property

    Public Property SourceFolder() As String
        Get
            Return mSourceFolder
        End Get
        Set(ByVal Value As String)
            mSourceFolder = Value
        End Set
    End Property

    Public Sub Reset()
        Try
            If mScript Is Nothing Then Exit Sub
            mScript.Reset()
        Catch e As Exception
            RaiseEvent On_Error(e)
        End Try
    End Sub

    'Method: LoadMainScript
    'Purpose: loads up the Main.vbs file, which launches the program
    Public Function LoadMainScript() As Boolean
        Dim sCode As String
        Try
            If mScript Is Nothing Then Exit Function

            'Assign a reference to this .Net class into the VBScript Engine.
            mScript.AddObject("Application", Me, True)

            'Load the Main Script into the VBScript Engine and initialize it.
            Me.SourceFile = "Main.vbs"
            ' The folder and file name are joined directly, so SourceFolder must end with a path
            ' separator, e.g. "scripts\" gives "scripts\Main.vbs".
            sCode = My.Computer.FileSystem.ReadAllText(mSourceFolder & Me.SourceFile)
            Call AddCode(sCode)

        Catch e As Exception
            RaiseEvent On_Error(e)
        End Try
    End Function

    'Sub: LoadProccs
    'Purpose: reads procedure names after some code has been added
    Private Sub LoadProccs()
        Dim Range As Integer
        Dim I As Integer
        Range = mScript.Procedures.Count
        ' Sizes the array to the procedure count; with no procedures it becomes empty.
        Call Array.Resize(mProccArray, Range)

        ' The engine's Procedures collection is 1-based, while the array is 0-based, hence I - 1.
        For I = 1 To Range
            mProccArray(I - 1) = mScript.Procedures.Item(I).Name
        Next

        mAllowed = True
        RaiseEvent After_LoadProccs()
    End Sub

    Private Sub Script_Error()
        Dim ScriptErr As ScriptError
        Try
            ScriptErr.Description = mScript.Error.Description
            ScriptErr.Column = mScript.Error.Column
            ScriptErr.Line = mScript.Error.Line
            ScriptErr.Number = mScript.Error.Number
            ScriptErr.Text = mScript.Error.Text
            ScriptErr.Source = mScript.Error.Source

            RaiseEvent On_ScriptError(ScriptErr)

            ' Resetting discards the loaded code and added objects, so scripts must be loaded
            ' again before further Run calls.
            mScript.Reset()
            mScript.Error.Clear()
        Catch e As Exception
            RaiseEvent On_Error(e)
        End Try
    End Sub

    ''' <summary>
    ''' Exposes the VB Format function to scripts.
    ''' </summary>
    Public Function Fmt(ByVal exp As Object, ByVal fm As String) As String
        Return (Format(exp, fm))
    End Function

    ''' <summary>
    ''' Returns the length of string1 when it matches the Like pattern string2, else 0, e.g. "abc"
    ''' against "a*" gives 3.
    ''' </summary>
    Public Function LikeString(ByVal string1 As String, ByVal string2 As String) As Integer
        If string1 Like string2 Then
            Return string1.Length
        Else
            Return 0
        End If
    End Function

    Public Property SelText() As String
        Get
            Return mScriptRTB.SelectedText
        End Get
        Set(ByVal Value As String)
            mScriptRTB.SelectedText() = Value
        End Set
    End Property

    Public Property SelLength() As Integer
        Get
            Return mScriptRTB.SelectionLength
        End Get
        Set(ByVal Value As Integer)
            mScriptRTB.SelectionLength() = Value
        End Set
    End Property

    Public Property SelStart() As Integer
        Get
            Return mScriptRTB.SelectionStart
        End Get
        Set(ByVal Value As Integer)
            mScriptRTB.SelectionStart() = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the whole text, but the setter only replaces the current selection, or
    ''' inserts at the caret when nothing is selected.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return mScriptRTB.Text
        End Get
        Set(ByVal Value As String)
            mScriptRTB.SelectedText() = Value
        End Set
    End Property

    Public Property LineText() As String
        Get
            Dim LineFeedChars As Integer
            Dim LineStart As Integer
            Try
                ' While locked, the selection is moved to cover the caret's line plus one
                ' character, e.g. a 10-character line starting at index 40 is selected as 40 to 50
                ' (length 11), and that text is returned.
                mScriptRTB.Lock()
                LineStart = mScriptRTB.GetFirstCharIndexOfCurrentLine()
                LineFeedChars = mScriptRTB.GetLineLength(mScriptRTB.SelectionStart) + 1
                mScriptRTB.SelectionStart() = LineStart
                mScriptRTB.SelectionLength() = LineFeedChars
                mScriptRTB.UnLock()
                Return mScriptRTB.SelectedText()
            Catch e As Exception
                RaiseEvent On_Error(e)
                Return ""
            End Try
        End Get

        Set(ByVal Value As String)
            Dim lngStart As Integer
            Dim lngLength As Integer

            Try
                mScriptRTB.Lock()
                lngStart = mScriptRTB.GetFirstCharIndexOfCurrentLine()
                lngLength = mScriptRTB.GetLineLength(mScriptRTB.SelectionStart) + 1
                mScriptRTB.SelectionStart() = lngStart
                mScriptRTB.SelectionLength() = lngLength
                mScriptRTB.UnLock()
                ' The text is written after unlocking and replaces the whole selected span,
                ' including the extra character past the line length.
                mScriptRTB.SelectedText() = Value
            Catch e As Exception
                RaiseEvent On_Error(e)
            End Try
        End Set
    End Property

    Public ReadOnly Property LineCount() As Integer
        Get
            Return mScriptRTB.LineCount
        End Get
    End Property

    Public ReadOnly Property LineNumber() As Integer
        Get
            ' Index of the line that holds the caret, taken from the selection start.
            Return mScriptRTB.GetLineFromCharIndex(mScriptRTB.SelectionStart())
        End Get
    End Property

    Public Sub LoadScheme(ByVal sName As String)
        Try
            ' Late-bound call on the parent of RTB; if that parent has no such method, or RTB was
            ' never set, the failure is reported through On_Error.
            CallByName(mForm, "LoadScheme", CallType.Method, sName)
        Catch e As Exception
            RaiseEvent On_Error(e)
        End Try
    End Sub

    Public Sub OpenFile(ByVal sName As String)
        Try
            ' Late-bound call on the object given to the constructor; failures are reported
            ' through On_Error as well.
            CallByName(mApp, "OpenFile", CallType.Method, sName)
        Catch e As Exception
            RaiseEvent On_Error(e)
        End Try
    End Sub
#End Region

End Class
