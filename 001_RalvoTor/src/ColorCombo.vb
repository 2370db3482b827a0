Namespace ColorComboControl

    ''' <summary>
    ''' An owner-drawn combo box of colours: each item is a Color, drawn as a swatch with its name.
    ''' It starts with the known web colours.
    ''' </summary>
    Public Class ColorCombo
        Inherits ComboBox

        Public Sub New()
            DrawMode = DrawMode.OwnerDrawFixed
            DropDownStyle = ComboBoxStyle.DropDownList
            For Each k As KnownColor In [Enum].GetValues(GetType(KnownColor))
                Dim c As Color = Color.FromKnownColor(k)
                If Not c.IsSystemColor Then Items.Add(c)
            Next
        End Sub

        ''' <summary>The selected colour; setting it selects the item of that colour, if listed.</summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property SelectedColor As Color
            Get
                If SelectedItem Is Nothing Then Return Color.Empty
                Return CType(SelectedItem, Color)
            End Get
            Set(ByVal value As Color)
                SelectedIndex = ContainsColor(value)
            End Set
        End Property

        ''' <summary>The index of the item with the same colour value, or -1.</summary>
        Public Function ContainsColor(ByVal c As Color) As Integer
            For i As Integer = 0 To Items.Count - 1
                If CType(Items(i), Color).ToArgb() = c.ToArgb() Then Return i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The named colour whose red, green and blue each lie within tolerance of c, or c itself
        ''' when no named colour is that close.
        ''' </summary>
        Public Function GetKnownColor(ByVal c As Color, ByVal tolerance As Integer) As Color
            For Each item As Object In Items
                Dim k As Color = CType(item, Color)
                If Math.Abs(k.R - c.R) <= tolerance AndAlso Math.Abs(k.G - c.G) <= tolerance AndAlso Math.Abs(k.B - c.B) <= tolerance Then Return k
            Next
            Return c
        End Function

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then
                Dim c As Color = CType(Items(e.Index), Color)
                Dim swatch As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, 20, e.Bounds.Height - 4)
                Using b As New SolidBrush(c)
                    e.Graphics.FillRectangle(b, swatch)
                End Using
                e.Graphics.DrawRectangle(Pens.Black, swatch)
                TextRenderer.DrawText(e.Graphics, c.Name, e.Font, New Point(swatch.Right + 4, e.Bounds.Y + 1), e.ForeColor)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub

    End Class

End Namespace
