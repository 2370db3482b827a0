Imports RalvoTor

Public Class ScriptContainerTests

    ''' <summary>The host the container hands OpenFile to, as the main window does.</summary>
    Public Class FakeApp
        Public Opened As String
        Public Sub OpenFile(name As String)
            Opened = name
        End Sub
    End Class

    <Fact>
    Public Sub MainScriptListsItsProceduresAndEditsTheSelection()
        Dim folder = TempFolder() & Path.DirectorySeparatorChar
        File.WriteAllText(folder & "Main.vbs",
            "Sub Upper()" & vbLf & "  Application.SelText = UCase(Application.SelText)" & vbLf & "End Sub" & vbLf &
            "Function Twice(s)" & vbLf & "  Twice = s & s" & vbLf & "End Function" & vbLf &
            "Sub OpenIt(name)" & vbLf & "  Application.OpenFile(name)" & vbLf & "End Sub" & vbLf &
            "Sub Number()" & vbLf & "  Application.LineText = ""N10 "" & Application.LineText" & vbLf & "End Sub")
        Dim app As New FakeApp()
        Dim host As New MG_ScriptContainer(app) With {.SourceFolder = folder}
        Dim box As New MG_RichTextBox With {.Text = "g01 x10 y20"}
        Dim frm = ShowOn(box)
        Try
            Dim loaded As Boolean
            AddHandler host.After_LoadProccs, Sub() loaded = True
            host.RTB = box
            host.LoadMainScript()
            Assert.True(loaded)
            Assert.True(host.IsInstalled)
            Assert.Equal({"Upper", "Twice", "OpenIt", "Number"}, host.ProccNames)

            box.Select(4, 3)
            host.Run("Upper", "")
            Assert.Equal("g01 X10 y20", box.Text)
            host.Run("OpenIt", "a.nc")
            Assert.Equal("a.nc", app.Opened)

            box.Text = "O1500" & vbLf & "g0 x1 y1"
            box.Select(0, 0)
            host.Run("Number", "")
            Assert.Equal("N10 O1500" & vbLf & "g0 x1 y1", box.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SyntaxAndRuntimeErrorsAreReportedAsScriptErrors()
        Dim host As New MG_ScriptContainer(New FakeApp())
        Dim errors As New List(Of MG_ScriptContainer.ScriptError)
        AddHandler host.On_ScriptError, Sub(e) errors.Add(e)
        host.AddCode("Sub Good()" & vbLf & "End Sub" & vbLf & "Sub Bad(" & vbLf & "End Sub")
        Assert.Single(errors)
        Assert.Equal(3, errors(0).Line)
        Assert.Equal("Sub Bad(", errors(0).Text)
        Assert.Empty(host.ProccNames)

        host.AddCode("Sub Divide()" & vbLf & "  d = 0" & vbLf & "  x = 1 \ d" & vbLf & "End Sub")
        Assert.Equal({"Divide"}, host.ProccNames)
        host.Run("Divide", "")
        Assert.Equal(2, errors.Count)
        Assert.Contains("zero", errors(1).Description)
    End Sub

End Class
