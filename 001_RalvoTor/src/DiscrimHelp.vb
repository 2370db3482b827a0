Imports System.ComponentModel

''' <summary>
''' The program's help provider. A relative help file is found under the program folder, and a
''' form that sets no file uses the program's help file.
''' </summary>
Public Class DiscrimHelp
    Inherits HelpProvider

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyClass.New()
        container.Add(Me)
    End Sub

    Public Overrides Property HelpNamespace As String
        Get
            If String.IsNullOrEmpty(MyBase.HelpNamespace) Then Return HelpFile
            Return MyBase.HelpNamespace
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) AndAlso Not IO.Path.IsPathRooted(value) AndAlso AppPath IsNot Nothing Then
                value = IO.Path.Combine(AppPath, value)
            End If
            MyBase.HelpNamespace = value
        End Set
    End Property

End Class
