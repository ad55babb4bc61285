Imports System.IO
Imports WRDB.Data

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a .BMDUtil batch file (File > Run Batch, or the command line). [General] is read in both
    ''' spellings, as key names are not case-sensitive: the usage text's INPUT, OUTPUT, SEGMENTS (a
    ''' comma list), VARIABLES, DATES and OPERATION, and the keys Save for Batch writes (Input,
    ''' Fileformat, Output, NumSegments with Segment1..n, Variables, Dates, Operation). A missing list
    ''' or date pair means all; without Fileformat the output's extension picks the format. AGGREGATE
    ''' takes its settings from [LastBatch] and writes through a temporary BMD when the output is
    ''' another format. From the command line nothing is asked and the program ends afterwards.
    ''' </summary>
    Friend Sub RunBatch(FileName As String, IsCommandLine As Boolean)
        Try
            Dim Batch As New clsIniFile(FileName, False)
            Dim Key As Func(Of String, String) = Function(Name) Batch.GetKeyText("General", Name).Trim
            Dim Input As String = Key("Input"), Output As String = Key("Output")
            If Not File.Exists(Input) Then
                Dim Msg As String = String.Format("The input file '{0}' named in the batch file '{1}' does not exist.", Input, FileName)
                If IsCommandLine Then Console.Error.WriteLine(Msg) Else WarningMsg(Msg)
                Exit Sub
            End If
            If cboHydOption.SelectedIndex = -1 Then cboHydOption.SelectedIndex = 0
            If cboDta.Items.Contains(Input) Then cboDta.Text = Input Else OpenDta(Input)

            Dim Segments As New List(Of String)(Key("Segments").Split(","c))
            For i As Integer = 1 To CInt(Val(Key("NumSegments")))
                Segments.Add(Key("Segment" & i))
            Next
            SelectItems(lstSegments, Segments)
            SelectItems(lstVariables, Key("Variables").Split(","c))
            Dim Dates As String() = Key("Dates").Split(","c)
            If Dates.Length = 2 Then dtStarting.Value = CDate(Dates(0)) : dtEnding.Value = CDate(Dates(1))
            Dim Format As enumFileFormat = If(Key("Fileformat") = "", Array.IndexOf({".bmd", ".bmd2", ".txt", ".csv"}, Path.GetExtension(Output).ToLower), CInt(Key("Fileformat")))

            If Key("Operation").ToUpper = "AGGREGATE" Then
                Dim frm As New frmCalcAggregate(dta)
                frm.LoadSettings(Batch, "LastBatch")
                Dim Target As String = If(Format = enumFileFormat.BMD, Output, CreateTempFile("BMD", "bmd"))
                If frm.Aggregate(Target) Then
                    OpenDta(Target)
                    If Target <> Output Then SelectAll() : ExtractSelected(Output, Format)
                End If
                frm.Dispose()
            Else
                ExtractSelected(Output, Format)
            End If
        Catch ex As Exception
            If IsCommandLine Then Console.Error.WriteLine(ex.Message) Else frmError.ErrorMsg(, ex)
        Finally
            UpdateStatus("")
            If IsCommandLine Then BeginInvoke(New MethodInvoker(AddressOf Close))
        End Try
    End Sub

    ''' <summary>
    ''' Selects the listed names, or every item when none are listed.
    ''' </summary>
    Private Sub SelectItems(lst As ListBox, Names As IEnumerable(Of String))
        Dim Wanted As List(Of String) = Names.Select(Function(n) n.Trim).Where(Function(n) n <> "").ToList
        IsLoading = True
        For i As Integer = 0 To lst.Items.Count - 1
            lst.SetSelected(i, Wanted.Count = 0 OrElse Wanted.Contains(CStr(lst.Items(i))))
        Next
        IsLoading = False
        lst_SelectedIndexChanged(lst, EventArgs.Empty)
    End Sub

End Class
