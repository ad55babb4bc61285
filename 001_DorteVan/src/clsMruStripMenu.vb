Namespace DorteVan
''' <summary>
''' Keeps the most recently used files as items under a menu item, the latest first, and stores
''' them in the program's registry settings (section "Recent Files", keys File1, File2, ...).
''' Clicking an item calls back with its one-based number and the file name.
''' </summary>
Friend Class clsMruStripMenu

    Friend Delegate Sub ClickedHandler(ByVal Number As Integer, ByVal FileName As String)

    Private Const Section As String = "Recent Files"
    Private ReadOnly MenuItem As ToolStripMenuItem
    Private ReadOnly Clicked As ClickedHandler
    Private ReadOnly RegAppName As String
    Private ReadOnly MaxEntries As Integer
    Private ReadOnly Files As New List(Of String)

    Friend Sub New(ByVal RecentMenu As ToolStripMenuItem, ByVal ClickedHandler As ClickedHandler, ByVal RegAppName As String, Optional ByVal MaxEntries As Integer = 8)
        MenuItem = RecentMenu
        Clicked = ClickedHandler
        Me.RegAppName = RegAppName
        Me.MaxEntries = MaxEntries
        LoadFromRegistry()
    End Sub

    ''' <summary>
    ''' Puts FileName at the top of the list; a name already listed (case ignored) moves up.
    ''' </summary>
    Friend Sub AddFile(ByVal FileName As String)
        If String.IsNullOrEmpty(FileName) Then Exit Sub
        Dim i As Integer = Files.FindIndex(Function(f) String.Equals(f, FileName, StringComparison.OrdinalIgnoreCase))
        If i <> -1 Then Files.RemoveAt(i)
        Files.Insert(0, FileName)
        If Files.Count > MaxEntries Then Files.RemoveRange(MaxEntries, Files.Count - MaxEntries)
        FillMenu()
    End Sub

    Friend Sub LoadFromRegistry()
        Files.Clear()
        For i As Integer = 1 To MaxEntries
            Dim FileName As String = GetSetting(RegAppName, Section, "File" & i, "")
            If FileName <> "" Then Files.Add(FileName)
        Next
        FillMenu()
    End Sub

    Friend Sub SaveToRegistry()
        For i As Integer = 1 To MaxEntries
            If i <= Files.Count Then
                SaveSetting(RegAppName, Section, "File" & i, Files(i - 1))
            ElseIf GetSetting(RegAppName, Section, "File" & i, "") <> "" Then
                DeleteSetting(RegAppName, Section, "File" & i)
            End If
        Next
    End Sub

    Private Sub FillMenu()
        MenuItem.DropDownItems.Clear()
        For i As Integer = 0 To Files.Count - 1
            Dim Item As New ToolStripMenuItem(String.Format("&{0} {1}", i + 1, Files(i).Replace("&", "&&"))) With {.Tag = Files(i)}
            AddHandler Item.Click, AddressOf Item_Click
            MenuItem.DropDownItems.Add(Item)
        Next
        MenuItem.Enabled = Files.Count > 0
    End Sub

    Private Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Clicked(MenuItem.DropDownItems.IndexOf(Item) + 1, CStr(Item.Tag))
    End Sub

End Class
End Namespace
