Imports System.Reflection

''' <summary>Shows controls on a real window and reads private state, for the tests.</summary>
Module TestForms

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
            Dim f = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If f IsNot Nothing Then Return f.GetValue(target)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingFieldException(name)
    End Function

    Sub RaiseProtected(target As Object, method As String, ParamArray args As Object())
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    Function TempFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "rt" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

End Module
