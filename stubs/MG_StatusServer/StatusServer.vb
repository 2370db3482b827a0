' SMALL WORKING REPLACEMENT for the vendor's MG_Status SOAP 1.1 web service, which the program
' reaches through UploadWebService/MG_Status.vb and the setting Discriminator_com_velsavik_www_MG_Status.
' It serves the operations the program calls, on 127.0.0.1 only, with its files in a folder given at
' start: GetFilesList, AddLibFile, GetLibFile, DeleteLibFile, UploadLogFile (kept under Logs) and
' GetVersion (the version it is started with). The licence operations IsActivated and
' AuthorizeMachineByTxnID always refuse. Any other operation is answered with a SOAP fault.
'
' Start: MG_StatusServer.exe <folder> <port> <version>   (port 0 picks a free one; the address is printed)
Imports System.Net
Imports System.Threading

Public Class StatusServer
    Implements IDisposable

    Private Const ServiceNamespace As String = "http://www.cnc-status.example/"
    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly mListener As New HttpListener
    Private ReadOnly mFolder As String
    Private ReadOnly mVersion As String

    ''' <summary>The address to put in the program's setting.</summary>
    Public ReadOnly Property Url As String

    Public Shared Sub Main(ByVal args As String())
        Using server As New StatusServer(args(0), CInt(args(1)), args(2))
            Console.WriteLine(server.Url)
            Thread.Sleep(Timeout.Infinite)
        End Using
    End Sub

    Public Sub New(ByVal folder As String, ByVal port As Integer, ByVal version As String)
        mFolder = Path.GetFullPath(folder)
        Directory.CreateDirectory(mFolder)
        mVersion = version
        If port = 0 Then
            Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
        End If
        Url = "http://127.0.0.1:" & port & "/mg_status.asmx"
        mListener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        mListener.Start()
        Dim worker As New Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mListener.Close()
    End Sub

    Private Sub Serve()
        While mListener.IsListening
            Dim context As HttpListenerContext
            Try
                context = mListener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Dim status As Integer = 200
            Dim reply As XElement
            Try
                Dim request As XElement
                Using reader As New StreamReader(context.Request.InputStream)
                    request = XDocument.Parse(reader.ReadToEnd()).Root.Element(Soap + "Body").Elements().First()
                End Using
                reply = Answer(request.Name.LocalName, request.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value))
            Catch ex As Exception
                status = 500
                reply = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            Dim body As Byte() = Text.Encoding.UTF8.GetBytes(New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", reply))).ToString())
            context.Response.StatusCode = status
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        End While
    End Sub

    ''' <summary>Runs one operation and wraps its result as the service's response element.</summary>
    Private Function Answer(ByVal operation As String, ByVal args As Dictionary(Of String, String)) As XElement
        Dim result As String
        Try
            Select Case operation
                Case "GetFilesList"
                    Dim folder As String = StoredPath(args("folder"))
                    result = If(Directory.Exists(folder), String.Join("|", Directory.GetFiles(folder, args("pattern"), SearchOption.AllDirectories).Select(Function(f) f.Substring(mFolder.Length + 1).Replace("/"c, "\"c)).OrderBy(Function(f) f)), "")
                Case "AddLibFile", "UploadLogFile"
                    Dim name As String = If(operation = "UploadLogFile", "Logs\" & args("fileName"), args("fileName"))
                    Dim target As String = StoredPath(name)
                    Directory.CreateDirectory(Path.GetDirectoryName(target))
                    File.WriteAllBytes(target, Convert.FromBase64String(args("contents")))
                    result = "OK"
                Case "GetLibFile"
                    result = Convert.ToBase64String(File.ReadAllBytes(StoredPath(args("fileName"))))
                Case "DeleteLibFile"
                    Dim target As String = StoredPath(args("fileName"))
                    If File.Exists(target) Then
                        File.Delete(target)
                        result = "OK"
                    Else
                        result = "ERROR file not found: " & args("fileName")
                    End If
                Case "GetVersion"
                    result = mVersion
                Case "IsActivated"
                    result = "FALSE"
                Case "AuthorizeMachineByTxnID"
                    result = "ERROR this machine can not be authorized"
                Case Else
                    Throw New NotSupportedException(operation)
            End Select
        Catch ex As Exception When operation <> "GetLibFile" AndAlso Not TypeOf ex Is NotSupportedException
            ' The service answers its text operations' failures as text starting with ERROR.
            result = "ERROR " & ex.Message
        End Try
        Dim ns As XNamespace = ServiceNamespace
        Return New XElement(ns + (operation & "Response"), New XElement(ns + (operation & "Result"), result))
    End Function

    ''' <summary>A stored name ("Snippets\Drilling\Peck drill.rtf") as a path in the folder; names that leave it are refused.</summary>
    Private Function StoredPath(ByVal name As String) As String
        Dim parts As String() = name.Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length = 0 OrElse parts.Any(Function(p) p = "..") Then Throw New ArgumentException("Name is outside the library: " & name)
        Return Path.Combine({mFolder}.Concat(parts).ToArray())
    End Function

End Class
