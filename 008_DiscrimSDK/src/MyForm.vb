Imports DiscrimSDK.DiscrimConstants

Public Class MyForm

    Private Sub btnGenerate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGenerate.Click

        'Notes:
        '1. There may be no active document when running this PlugIn script.
        '2. There is no need for the form to stay visible while running this script.

        With MyPlugInCode.DiscrimDoc
            ' Insertion runs only when the bulk update starts, so EndBulkUpdate is called only for
            ' a bulk update that actually began.
            If .BeginBulkUpdate("PlugIn operation", True) Then
                'The active document is automatically updated to reflect the changes made within these lines of code.
                'Us the BeginBulkUpdate and EndBulkUpdate method to prevent this auto update, for  example when inserting
                'multiple operations in the active document.
                If rdoOpt1.Checked = True Then
                    ' The text box strings go to the generators unconverted, in the same order as
                    ' in Preview, so the inserted code matches the preview.
                    MyPlugInCode.DiscrimDoc.SelectedText = MyPlugInCode.SpiralV_Face(txtWidth.Text, txtHeight.Text, txtTool.Text)
                Else
                    MyPlugInCode.DiscrimDoc.SelectedText = MyPlugInCode.TearV_Drop(txtXctr.Text, txtYctr.Text, txtTool.Text, txtFinDia.Text, txtZlevel.Text)
                End If
                .EndBulkUpdate(True)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Runs on every keystroke in these boxes. Switching the shape option raises CheckedChanged on
    ''' both radio buttons, so the preview is rebuilt twice.
    ''' </summary>
    Private Sub InputsChanged(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                              Handles txtWidth.TextChanged, _
                                      txtHeight.TextChanged, _
                                      txtXctr.TextChanged, _
                                      txtYctr.TextChanged, _
                                      txtZlevel.TextChanged, _
                                      txtTool.TextChanged, _
                                      txtFinDia.TextChanged, _
                                      chkPreview.CheckedChanged, _
                                      rdoOpt1.CheckedChanged, _
                                      rdoOpt2.CheckedChanged

        ' While the box is unchecked, every input change hides the viewer again.
        If chkPreview.Checked Then
            Preview()
        Else
            MyPlugInCode.DiscrimDoc.HideQuickViewer()
        End If

    End Sub

    Private Sub Preview()
        Dim Code As String

        ' Same branch test as btnGenerate_Click, so the preview shows the shape that would be
        ' inserted.
        If rdoOpt1.Checked = True Then
            Code = MyPlugInCode.SpiralV_Face(txtWidth.Text, _
                                             txtHeight.Text, _
                                             txtTool.Text)
            MyPlugInCode.DiscrimDoc.AllowViewerInteraction = False
            MyPlugInCode.DiscrimDoc.InitQuickViewer(Code, 0, 0)
        Else
            Code = MyPlugInCode.TearV_Drop(txtXctr.Text, _
                                           txtYctr.Text, _
                                           txtTool.Text, _
                                           txtFinDia.Text, _
                                           txtZlevel.Text)
            MyPlugInCode.DiscrimDoc.AllowViewerInteraction = False
            MyPlugInCode.DiscrimDoc.InitQuickViewer(Code, 0, 0)
        End If

    End Sub

End Class
