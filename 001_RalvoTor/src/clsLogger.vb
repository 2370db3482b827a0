Imports System.IO
Imports System.Xml.Linq

Namespace Global.MG_ExceptionLogger

    ''' <summary>
    ''' The program's one logger: keeps the errors and alerts of this session, appends each to the
    ''' log file as an XML entry and announces it through Status.
    ''' </summary>
    Public Class clsLogger

        Private Shared mInstance As clsLogger
        Private Shared ReadOnly mLock As New Object

        Private ReadOnly mExceptions As New List(Of Exception)
        Private ReadOnly mAlerts As New List(Of Global.RalvoTor.Alert)
        Private mLogFile As String = ""

        ''' <summary>Raised with the message of each logged error or alert.</summary>
        Public Event Status(ByVal message As String)

        Private Sub New()
        End Sub

        ''' <summary>The shared logger; a non-empty logFile sets the file it writes to.</summary>
        Public Shared Function Instance(Optional ByVal logFile As String = "") As clsLogger
            SyncLock mLock
                If mInstance Is Nothing Then mInstance = New clsLogger
                If Not String.IsNullOrEmpty(logFile) Then mInstance.mLogFile = logFile
            End SyncLock
            Return mInstance
        End Function

        Public ReadOnly Property Exceptions As List(Of Exception)
            Get
                Return mExceptions
            End Get
        End Property

        Public ReadOnly Property Alerts As List(Of Global.RalvoTor.Alert)
            Get
                Return mAlerts
            End Get
        End Property

        Public ReadOnly Property LogFile As String
            Get
                Return mLogFile
            End Get
        End Property

        ''' <summary>Who the log is from, written into the uploaded log.</summary>
        Public Property UserInfo As String = ""

        ''' <summary>The log as one XML document.</summary>
        Public ReadOnly Property ReadLogContents As String
            Get
                Dim entries As String = If(File.Exists(mLogFile), File.ReadAllText(mLogFile), "")
                Return "<Log User=""" & Security.SecurityElement.Escape(UserInfo) & """>" & Environment.NewLine & entries & "</Log>"
            End Get
        End Property

        ''' <summary>Logs the error; never throws, since it is called from Catch blocks.</summary>
        Public Sub LogError(ByVal ex As Exception)
            Try
                mExceptions.Add(ex)
                Append(New XElement("Error", New XAttribute("Date", Date.Now.ToString("s")),
                                    New XElement("Message", ex.Message), New XElement("StackTrace", If(ex.StackTrace, ""))))
                RaiseEvent Status(ex.Message)
            Catch
            End Try
        End Sub

        ''' <summary>Logs an alert: something the user should know that is not an error.</summary>
        Public Sub LogAlert(ByVal name As String, ByVal contents As String)
            Try
                mAlerts.Add(New Global.RalvoTor.Alert(name, contents))
                Append(New XElement("Alert", New XAttribute("Date", Date.Now.ToString("s")),
                                    New XElement("Name", name), New XElement("Contents", contents)))
                RaiseEvent Status(name)
            Catch
            End Try
        End Sub

        Private Sub Append(ByVal entry As XElement)
            If mLogFile.Length = 0 Then Exit Sub
            Directory.CreateDirectory(Path.GetDirectoryName(mLogFile))
            File.AppendAllText(mLogFile, entry.ToString() & Environment.NewLine)
        End Sub

    End Class

End Namespace
