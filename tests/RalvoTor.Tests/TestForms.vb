Imports System.Reflection

' The WinForms tests share one message loop thread under Mono: run them one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Shows controls on a real window and reads private state, for the tests.</summary>
Module TestForms

    ''' <summary>
    ''' Paths, licence check and data as the program's start sets them up. The test host is not the
    ''' program's folder, so its data is copied from the tests' own.
    ''' </summary>
    Sub StartAsTheProgram()
        RalvoTor.InitPaths()
        RalvoTor.LicenseMgr.CheckLicense(RalvoTor.LicenseForm.CustomerEmail)
        RalvoTor.clsUtils.CopyDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"), RalvoTor.DatPath, False)
    End Sub

    ''' <summary>The program's settings (late bound: MG_CodeBar has a settings class of the same name).</summary>
    Function ProgramSettings() As Object
        Return GetType(RalvoTor.frmApp).Assembly.GetType("RalvoTor.My.MySettings").GetProperty("Default").GetValue(Nothing)
    End Function

    Function ShowOn(ParamArray controls As Control()) As Form
        Dim frm As New Form With {.Width = 600, .Height = 400, .ShowInTaskbar = False}
        frm.Controls.AddRange(controls)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Function PrivateField(target As Object, name As String) As Object
        Dim t As Type = target.GetType()
        Do
            ' A WithEvents field is kept in a field named with a leading underscore.
            Dim f = If(t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public),
                       t.GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic))
            If f IsNot Nothing Then Return f.GetValue(target)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingFieldException(name)
    End Function

    Sub RaiseProtected(target As Object, method As String, ParamArray args As Object())
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    ''' <summary>Closes every message box that opens while action runs, and returns their count.</summary>
    Function CloseMessageBoxes(action As Action) As Integer
        Dim closed As Integer = 0
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name.Contains("MessageBox") Then
                                       closed += 1
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
        End Try
        Return closed
    End Function

    Function TempFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "rt" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

End Module

''' <summary>Key strokes delivered to a control's window procedure, as the system would.</summary>
Module TestKeys

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_CHAR As Integer = &H102

    Sub TypeKeys(target As Control, text As String)
        For Each c As Char In text
            Dim key As Integer = AscW(Char.ToUpperInvariant(c))
            If c = ChrW(8) Then key = Keys.Back
            SendMessage(target, WM_KEYDOWN, key)
            SendMessage(target, WM_CHAR, AscW(c))
            SendMessage(target, WM_KEYUP, key)
        Next
    End Sub

    Sub PressKey(target As Control, key As Keys)
        SendMessage(target, WM_KEYDOWN, key)
        SendMessage(target, WM_KEYUP, key)
    End Sub

    Private Sub SendMessage(target As Control, msg As Integer, wParam As Integer)
        Dim m = Message.Create(target.Handle, msg, New IntPtr(wParam), IntPtr.Zero)
        Dim args As Object() = {m}
        target.GetType().GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
        Application.DoEvents()
    End Sub

End Module
