' Wraps a WinForms TrackBar so it can sit in a ToolStrip. The host owns the bar, each property
' forwards to it, and the bar's ValueChanged is raised again with the ToolStripSlider as sender.
Imports System.ComponentModel

''' <summary>A TrackBar hosted in a tool strip.</summary>
Public Class ToolStripSlider
    Inherits ToolStripControlHost

    Public Event ValueChanged As EventHandler

    Public Sub New()
        ' AutoSize is turned off so the fixed height of 20 holds and the bar fits a tool strip
        ' row.
        MyBase.New(New TrackBar With {.TickStyle = TickStyle.None, .AutoSize = False, .Height = 20})
        AddHandler TrackBar.ValueChanged, Sub(sender, e) RaiseEvent ValueChanged(Me, e)
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyClass.New()
        container.Add(Me)
    End Sub

    Private ReadOnly Property TrackBar As TrackBar
        Get
            Return CType(Control, TrackBar)
        End Get
    End Property

    Public Property Minimum As Integer
        Get
            Return TrackBar.Minimum
        End Get
        Set(ByVal value As Integer)
            TrackBar.Minimum = value
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return TrackBar.Maximum
        End Get
        Set(ByVal value As Integer)
            TrackBar.Maximum = value
        End Set
    End Property

    Public Property Value As Integer
        Get
            Return TrackBar.Value
        End Get
        Set(ByVal value As Integer)
            TrackBar.Value = value
        End Set
    End Property

    ''' <summary>Value as a share of Maximum.</summary>
    Public ReadOnly Property Ratio As Double
        Get
            ' Measured from zero, not from Minimum: Value 25 and Maximum 100 give 0.25. The
            ' division is floating-point, so Maximum 0 gives infinity or NaN instead of an
            ' exception.
            Return TrackBar.Value / TrackBar.Maximum
        End Get
    End Property

End Class
