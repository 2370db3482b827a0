Imports System.IO

''' <summary>File, folder and combo box helpers shared by the forms.</summary>
Public Class clsUtils

    ''' <summary>
    ''' Copies the folder with its sub-folders; existing files are replaced only when overwrite is
    ''' set. A missing source or destination copies nothing.
    ''' </summary>
    Public Shared Sub CopyDirectory(ByVal sourceFolder As String, ByVal destFolder As String, ByVal overwrite As Boolean)
        If destFolder Is Nothing OrElse Not Directory.Exists(sourceFolder) Then Exit Sub
        Directory.CreateDirectory(destFolder)
        For Each f As String In Directory.GetFiles(sourceFolder)
            Dim target As String = Path.Combine(destFolder, Path.GetFileName(f))
            If overwrite OrElse Not File.Exists(target) Then File.Copy(f, target, True)
        Next
        For Each d As String In Directory.GetDirectories(sourceFolder)
            CopyDirectory(d, Path.Combine(destFolder, Path.GetFileName(d)), overwrite)
        Next
    End Sub

    ''' <summary>
    ''' Lists the matching file names without extension. The old items go, the text stays and no
    ''' item is selected.
    ''' </summary>
    Public Shared Sub LoadComboNames(ByVal folder As String, ByVal combo As ComboBox, ByVal pattern As String)
        Dim text As String = combo.Text
        combo.BeginUpdate()
        combo.Items.Clear()
        If Directory.Exists(folder) Then
            For Each f As String In Directory.GetFiles(folder, pattern)
                combo.Items.Add(Path.GetFileNameWithoutExtension(f))
            Next
        End If
        combo.EndUpdate()
        combo.Text = text
    End Sub

    ''' <summary>Adds each matching image keyed by its file name without extension.</summary>
    Public Shared Sub LoadImageList(ByVal il As ImageList, ByVal folder As String, ByVal pattern As String)
        If Not Directory.Exists(folder) Then Exit Sub
        For Each f As String In Directory.GetFiles(folder, pattern)
            il.Images.Add(Path.GetFileNameWithoutExtension(f), Image.FromFile(Path.GetFullPath(f)))
        Next
    End Sub

    ''' <summary>Keeps the combo's items in ComboHistory as "comboName|text".</summary>
    Public Shared Sub SaveComboList(ByVal combo As ComboBox)
        Dim history As Specialized.StringCollection = My.Settings.ComboHistory
        If history Is Nothing Then history = New Specialized.StringCollection
        Dim prefix As String = combo.Name & "|"
        For i As Integer = history.Count - 1 To 0 Step -1
            If history(i).StartsWith(prefix, StringComparison.Ordinal) Then history.RemoveAt(i)
        Next
        If combo.Text.Length > 0 AndAlso Not combo.Items.Contains(combo.Text) Then combo.Items.Insert(0, combo.Text)
        For Each item As Object In combo.Items
            history.Add(prefix & item.ToString())
        Next
        My.Settings.ComboHistory = history
    End Sub

    ''' <summary>Fills the combo with the items SaveComboList kept for it.</summary>
    Public Shared Sub GetComboList(ByVal combo As ComboBox)
        Dim history As Specialized.StringCollection = My.Settings.ComboHistory
        If history Is Nothing Then Exit Sub
        Dim prefix As String = combo.Name & "|"
        combo.Items.Clear()
        For Each entry As String In history
            If entry.StartsWith(prefix, StringComparison.Ordinal) Then combo.Items.Add(entry.Substring(prefix.Length))
        Next
    End Sub

End Class
