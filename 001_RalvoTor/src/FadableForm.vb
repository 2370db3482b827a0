''' <summary>A form that fades to FadeOpacityMin while it is not active and is opaque while it is.</summary>
Public Class FadableForm
    Inherits Form

    Private mFadeOpacityMin As Double = 1.0

    ''' <summary>The opacity of the form while inactive, from 0.1 to 1.</summary>
    Public Property FadeOpacityMin As Double
        Get
            Return mFadeOpacityMin
        End Get
        Set(ByVal value As Double)
            mFadeOpacityMin = Math.Max(0.1, Math.Min(1.0, value))
            If Not ContainsFocus Then Opacity = mFadeOpacityMin
        End Set
    End Property

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        Opacity = 1.0
        MyBase.OnActivated(e)
    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
        Opacity = mFadeOpacityMin
        MyBase.OnDeactivate(e)
    End Sub

End Class
