Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BMDUtil
Imports Xunit

Public Class ScratchTests
    Inherits BMDUtilWindow

    Private Sub SaveAs(f As Form, FileName As String, FilterIndex As Integer)
        Dim owner = f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        Dim fld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
        If FilterIndex > 0 Then CType(fld("fileTypeComboBox"), ComboBox).SelectedIndex = FilterIndex - 1
        CType(fld("fileNameComboBox"), ComboBox).Text = FileName
        CType(fld("openSaveButton"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub Explore()
        frm.OpenDta(WriteBmd("a.bmd", 5))
        Dim outp = Path.Combine(Folder, "out")
        OnDialog = Sub(f) If TypeOf f Is frmBMDUtil Then f.Close() Else If f.GetType.Name = "DialogForm" Then SaveAs(f, outp, 4) Else f.Close()
        frm.mnuExtractSelected.PerformClick()
        Console.WriteLine(String.Join("|", Dismissed))
        Console.WriteLine(String.Join("|", Directory.GetFiles(Folder)))
        If File.Exists(outp & ".csv") Then Console.WriteLine(File.ReadAllText(outp & ".csv"))
        Dismissed.Clear()
        OnDialog = Sub(f)
                       Console.WriteLine("dialog " & f.Text)
                       If TypeOf f Is frmSummaryRpt Then
                           Dim r = CType(f, frmSummaryRpt)
                           r.btnRefresh.PerformClick()
                           Console.WriteLine(r.rptHTML.DocumentText)
                           r.btnCopy.PerformClick()
                           Console.WriteLine(Clipboard.GetText(TextDataFormat.Html))
                       End If
                       f.Close()
                   End Sub
        frm.mnuViewSummary.PerformClick()
        Console.WriteLine(String.Join("|", Dismissed))
    End Sub
End Class
