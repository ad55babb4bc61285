' Stands in for the WRDB library's table picker (WRDB.Graph.frmSelectTable): the user picks a WRDB
' project (a SQLite database in the WRDB folder, or one browsed to) and one of its tables, or a
' data file; OK returns the choice in SelectedTables.
Imports System.IO
Imports WRDB.Data

Namespace Graph

    Public Class frmSelectTable
        Inherits Form

        Public ReadOnly Property SelectedTables As New List(Of clsTable)

        Private ReadOnly FileName As String, ExpertMode As Boolean
        Private ReadOnly cboProject As New ComboBox With {.Dock = DockStyle.Fill}
        Private ReadOnly lstTables As New ListBox With {.Dock = DockStyle.Fill, .SelectionMode = SelectionMode.MultiExtended, .IntegralHeight = False}
        Private ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Enabled = False}
        Private Table As clsTable, Listed As String = ""

        ''' <summary>
        ''' FileName is the caller's current file; the browse dialog starts in its folder.
        ''' </summary>
        Public Sub New(ByVal FileName As String, ByVal ExpertMode As Boolean)
            Me.FileName = FileName
            Me.ExpertMode = ExpertMode
            Text = "Select Table"
            Size = New Size(420, 360)
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
            Dim btnBrowse As New Button With {.Text = "Browse...", .AutoSize = True}
            Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim pnlTop As New TableLayoutPanel With {.Dock = DockStyle.Top, .Height = 30, .ColumnCount = 3}
            pnlTop.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
            pnlTop.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            pnlTop.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
            pnlTop.Controls.AddRange({New Label With {.Text = "Project or data file:", .AutoSize = True, .Anchor = AnchorStyles.Left}, cboProject, btnBrowse})
            Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
            pnlButtons.Controls.AddRange({btnCancel, btnOK})
            Controls.AddRange({lstTables, pnlTop, pnlButtons})
            AcceptButton = btnOK : CancelButton = btnCancel
            If Directory.Exists(WRDBPath) Then
                cboProject.Items.AddRange(Directory.GetFiles(WRDBPath, "*.sqlite").Select(Function(f) Path.GetFileNameWithoutExtension(f)).OrderBy(Function(f) f).ToArray)
            End If
            AddHandler cboProject.SelectedIndexChanged, Sub() ListTables()
            AddHandler cboProject.Validated, Sub() ListTables()
            AddHandler btnBrowse.Click, AddressOf btnBrowse_Click
            AddHandler lstTables.SelectedIndexChanged, Sub() btnOK.Enabled = lstTables.SelectedItems.Count > 0
            AddHandler lstTables.DoubleClick, Sub() If lstTables.SelectedItems.Count > 0 Then btnOK.PerformClick()
            AddHandler btnOK.Click, AddressOf btnOK_Click
            If cboProject.Items.Count > 0 Then cboProject.SelectedIndex = 0
        End Sub

        Private Sub btnBrowse_Click(sender As Object, e As EventArgs)
            Using dlg As New OpenFileDialog
                dlg.Filter = "WRDB Projects (*.sqlite)|*.sqlite|Data Files (*.bmd;*.txt;*.csv;*.out)|*.bmd;*.txt;*.csv;*.out|All Files (*.*)|*.*"
                dlg.InitialDirectory = If(String.IsNullOrEmpty(FileName), WRDBPath, Path.GetDirectoryName(Path.GetFullPath(FileName)))
                If dlg.ShowDialog(Me) = DialogResult.OK Then cboProject.Text = dlg.FileName : ListTables()
            End Using
        End Sub

        ''' <summary>
        ''' Lists the tables of the project named in the box, or the data file it names as its only table.
        ''' </summary>
        Private Sub ListTables()
            Dim Name As String = cboProject.Text.Trim
            If Name = Listed Then Exit Sub
            Listed = Name
            lstTables.Items.Clear()
            btnOK.Enabled = False
            Table = New clsTable(FileName, ExpertMode)
            If Name = "" Then Exit Sub
            Try
                If Not String.Equals(Path.GetExtension(Name), ".sqlite", StringComparison.OrdinalIgnoreCase) AndAlso File.Exists(Name) Then
                    If Table.CreateWRDBDataTable(Name, "") Then lstTables.Items.Add(Table.ToString)
                ElseIf Table.CreateWRDBTable(Name, clsTable.enumTableType.WRDB6) Then
                    lstTables.Items.AddRange(Table.WRDBProject.DB.TableNames.ToArray)
                Else
                    MessageBox.Show(Me, $"WRDB project not found: {clsTable.ProjectFileName(Name)}", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show(Me, $"Unable to open {Name}: {ex.Message}", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            If lstTables.Items.Count = 1 Then lstTables.SelectedIndex = 0
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs)
            SelectedTables.Clear()
            If Table.TableType = clsTable.enumTableType.wrdMemoryTable Then
                SelectedTables.Add(Table)
            Else
                For Each TableName As String In lstTables.SelectedItems
                    Dim t As New clsTable(FileName, ExpertMode)
                    t.CreateWRDBTable(Table.ProjectName, Table.TableType)
                    t.TableName = TableName
                    SelectedTables.Add(t)
                Next
            End If
        End Sub

    End Class

End Namespace
