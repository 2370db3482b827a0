''' <summary>
''' One item of a colour scheme: what it matches (an address such as "X", a code such as "G01", a
''' pattern such as "Z-", comment delimiters or the block skip character) and the font and colour
''' it is shown in. Font may be Nothing.
''' </summary>
Public Class clsOneSetting

    Private ReadOnly mName As String
    Private ReadOnly mCustom As Boolean

    Public Sub New(ByVal name As String, ByVal description As String, ByVal matchText As String, ByVal font As Font, ByVal color As Color, ByVal custom As Boolean)
        mName = name
        Me.Description = description
        Me.MatchText = matchText
        Me.Font = font
        Me.Color = color
        mCustom = custom
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return mName
        End Get
    End Property

    Public ReadOnly Property Custom As Boolean
        Get
            Return mCustom
        End Get
    End Property

    Public Property Description As String
    Public Property MatchText As String
    Public Property Font As Font
    Public Property Color As Color

End Class
