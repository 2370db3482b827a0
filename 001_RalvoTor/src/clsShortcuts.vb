Imports System.IO
Imports System.Xml.Linq

''' <summary>
''' The menu items' shortcut keys, keyed by their dotted menu path ("File.Open"), parents before
''' their children. They are kept in a file; the first one written is kept as the backup that
''' RestoreBackupFile brings back.
''' </summary>
Public Class clsShortcuts

    ''' <summary>One menu item's shortcut.</summary>
    Public Class KeyData
        Public Property Name As String
        Public Property Text As String
        Public Property KeyCombo As Keys
        Public Property Tooltip As String
    End Class

    Private ReadOnly mShortcuts As New Dictionary(Of String, KeyData)
    Private ReadOnly mFile As String

    ''' <summary>Takes the menus' items and their current keys, then the keys saved in the file.</summary>
    Public Sub New(ByVal file As String, ByVal menus As ToolStripItemCollection)
        mFile = file
        Walk(menus, "", Sub(key, item) mShortcuts(key) = New KeyData With {.Name = key, .Text = MenuText(item), .KeyCombo = item.ShortcutKeys, .Tooltip = item.ToolTipText})
        If Not IO.File.Exists(BackupFile) Then SaveTo(BackupFile)
        LoadShortcuts()
    End Sub

    Public ReadOnly Property Shortcuts As Dictionary(Of String, KeyData)
        Get
            Return mShortcuts
        End Get
    End Property

    Private ReadOnly Property BackupFile As String
        Get
            Return Path.ChangeExtension(mFile, ".bak")
        End Get
    End Property

    Private Shared Function MenuText(ByVal item As ToolStripItem) As String
        Return item.Text.Replace("&", "").Replace("...", "").Trim()
    End Function

    ''' <summary>Calls action for every menu item, depth first, with its dotted path.</summary>
    Private Shared Sub Walk(ByVal items As ToolStripItemCollection, ByVal parent As String, ByVal action As Action(Of String, ToolStripMenuItem))
        For Each item As ToolStripItem In items
            Dim menuItem As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
            If menuItem Is Nothing OrElse MenuText(menuItem).Length = 0 Then Continue For
            Dim key As String = If(parent.Length = 0, "", parent & ".") & MenuText(menuItem).Replace(".", "")
            action(key, menuItem)
            Walk(menuItem.DropDownItems, key, action)
        Next
    End Sub

    ''' <summary>Puts the keys on the menu items.</summary>
    Public Sub ApplyTo(ByVal menus As ToolStripItemCollection)
        Walk(menus, "", Sub(key, item)
                            Dim data As KeyData = Nothing
                            If mShortcuts.TryGetValue(key, data) AndAlso (data.KeyCombo = Keys.None OrElse ToolStripManager.IsValidShortcut(data.KeyCombo)) Then
                                item.ShortcutKeys = data.KeyCombo
                            End If
                        End Sub)
    End Sub

    ''' <summary>Text such as "Ctrl+Shift+S", or "" when the keys cannot be a shortcut.</summary>
    Public Function ShortcutKeyToString(ByVal k As Keys) As String
        If k = Keys.None OrElse Not ToolStripManager.IsValidShortcut(k) Then Return ""
        Dim text As String = ""
        If (k And Keys.Control) = Keys.Control Then text &= "Ctrl+"
        If (k And Keys.Shift) = Keys.Shift Then text &= "Shift+"
        If (k And Keys.Alt) = Keys.Alt Then text &= "Alt+"
        Return text & (k And Keys.KeyCode).ToString()
    End Function

    Public Function SaveShortcuts() As Boolean
        Try
            SaveTo(mFile)
            Return True
        Catch ex As Exception
            clsLogger.Instance("").LogError(ex)
            Return False
        End Try
    End Function

    Private Sub SaveTo(ByVal file As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Dim root As New XElement("Shortcuts")
        For Each data As KeyData In mShortcuts.Values
            root.Add(New XElement("Shortcut", New XAttribute("Name", data.Name), New XAttribute("Keys", CInt(data.KeyCombo))))
        Next
        root.Save(file)
    End Sub

    ''' <summary>Takes the keys saved in the file for the menu paths that exist.</summary>
    Public Sub LoadShortcuts()
        Try
            If Not File.Exists(mFile) Then Exit Sub
            For Each item As XElement In XDocument.Load(mFile).Root.Elements("Shortcut")
                Dim data As KeyData = Nothing
                If mShortcuts.TryGetValue(item.@Name, data) Then data.KeyCombo = CType(CInt(item.@Keys), Keys)
            Next
        Catch ex As Exception
            clsLogger.Instance("").LogError(ex)
        End Try
    End Sub

    ''' <summary>Puts the backup of the first keys back in place of the file.</summary>
    Public Function RestoreBackupFile() As Boolean
        Try
            If Not File.Exists(BackupFile) Then Return False
            File.Copy(BackupFile, mFile, True)
            Return True
        Catch ex As Exception
            clsLogger.Instance("").LogError(ex)
            Return False
        End Try
    End Function

End Class
