' Event arguments and delegates for the completion callbacks of the MG_Status proxy's asynchronous
' calls. A generic base class keeps the result array it is given and exposes its first element
' typed as T. Each operation gets a delegate and a thin subclass that fixes T to that call's
' return type: String for most, Byte() for GetLibFile and Integer for AvailableLicenses. Reading
' Result rethrows a failure or cancellation recorded in the base AsyncCompletedEventArgs, so
' handlers check Error or Cancelled first.
Namespace UploadWebService

    ' The delegates and event arguments of the MG_Status proxy's asynchronous calls.

    ''' <summary>The event arguments of a finished call, with the call's one result.</summary>
    Public MustInherit Class CompletedEventArgs(Of T)
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Kept as passed, not copied; Result reads only its first element.
        ''' </summary>
        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState live in the base class, and RaiseExceptionIfNecessary
            ' consults them.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As T
            Get
                ' Throws InvalidOperationException when the call was cancelled, or
                ' TargetInvocationException wrapping Error when it failed, so read Result only
                ' after checking those or inside a Try.
                Me.RaiseExceptionIfNecessary()
                ' An empty results array throws IndexOutOfRangeException here, and a Nothing array
                ' throws NullReferenceException.
                Return CType(Me.results(0), T)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The signature a GetFilesList completion handler must have; each delegate below follows the
    ''' same pattern for its own call.
    ''' </summary>
    Public Delegate Sub GetFilesListCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesListCompletedEventArgs)

    ''' <summary>
    ''' Fixes Result to String; the constructor only forwards, so all behaviour lives in
    ''' CompletedEventArgs.
    ''' </summary>
    Public Class GetFilesListCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub AddLibFileCompletedEventHandler(ByVal sender As Object, ByVal e As AddLibFileCompletedEventArgs)

    Public Class AddLibFileCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub UploadLogFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadLogFileCompletedEventArgs)

    Public Class UploadLogFileCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub GetLibFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetLibFileCompletedEventArgs)

    ''' <summary>
    ''' GetLibFile is the one call whose Result is a byte array.
    ''' </summary>
    Public Class GetLibFileCompletedEventArgs
        Inherits CompletedEventArgs(Of Byte())

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub DeleteLibFileCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteLibFileCompletedEventArgs)

    Public Class DeleteLibFileCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' LicenseMgr calls IsActivated synchronously and treats only a case-insensitive "TRUE" as
    ''' licensed; this event carries the same String result type.
    ''' </summary>
    Public Delegate Sub IsActivatedCompletedEventHandler(ByVal sender As Object, ByVal e As IsActivatedCompletedEventArgs)

    Public Class IsActivatedCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub AvailableLicensesCompletedEventHandler(ByVal sender As Object, ByVal e As AvailableLicensesCompletedEventArgs)

    ''' <summary>
    ''' AvailableLicenses returns a count, so Result is Integer; a cancelled or failed call throws
    ''' from Result rather than giving 0.
    ''' </summary>
    Public Class AvailableLicensesCompletedEventArgs
        Inherits CompletedEventArgs(Of Integer)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' The String answer of this call is the text LicenseForm appends to its rejection message when
    ''' it calls synchronously.
    ''' </summary>
    Public Delegate Sub AuthorizeMachineByTxnIDCompletedEventHandler(ByVal sender As Object, ByVal e As AuthorizeMachineByTxnIDCompletedEventArgs)

    Public Class AuthorizeMachineByTxnIDCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)

    Public Class GetVersionCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub IsRegisteredCompletedEventHandler(ByVal sender As Object, ByVal e As IsRegisteredCompletedEventArgs)

    Public Class IsRegisteredCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Delegate Sub DownloadLicenseContentsCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadLicenseContentsCompletedEventArgs)

    Public Class DownloadLicenseContentsCompletedEventArgs
        Inherits CompletedEventArgs(Of String)

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

End Namespace
