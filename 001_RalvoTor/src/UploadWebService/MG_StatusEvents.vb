Namespace UploadWebService

    ' The delegates and event arguments of the MG_Status proxy's asynchronous calls.

    Public Delegate Sub GetFilesListCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesListCompletedEventArgs)

    Public Class GetFilesListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub AddLibFileCompletedEventHandler(ByVal sender As Object, ByVal e As AddLibFileCompletedEventArgs)

    Public Class AddLibFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub UploadLogFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadLogFileCompletedEventArgs)

    Public Class UploadLogFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub GetLibFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetLibFileCompletedEventArgs)

    Public Class GetLibFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    Public Delegate Sub DeleteLibFileCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteLibFileCompletedEventArgs)

    Public Class DeleteLibFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub IsActivatedCompletedEventHandler(ByVal sender As Object, ByVal e As IsActivatedCompletedEventArgs)

    Public Class IsActivatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub AvailableLicensesCompletedEventHandler(ByVal sender As Object, ByVal e As AvailableLicensesCompletedEventArgs)

    Public Class AvailableLicensesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    Public Delegate Sub AuthorizeMachineByTxnIDCompletedEventHandler(ByVal sender As Object, ByVal e As AuthorizeMachineByTxnIDCompletedEventArgs)

    Public Class AuthorizeMachineByTxnIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)

    Public Class GetVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub IsRegisteredCompletedEventHandler(ByVal sender As Object, ByVal e As IsRegisteredCompletedEventArgs)

    Public Class IsRegisteredCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Delegate Sub DownloadLicenseContentsCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadLicenseContentsCompletedEventArgs)

    Public Class DownloadLicenseContentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private ReadOnly results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

End Namespace
