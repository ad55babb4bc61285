Imports System.IO

Namespace DorteVan
Partial Friend Class frmHydro
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the editor on the hydrodynamic input file already loaded into Hydro. The result grids and
    ''' the form's remaining handlers are set up by a later issue.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        Me.New()
    End Sub

    ''' <summary>
    ''' Saves the hydrodynamic input file, asking for its name when SaveAs is set or it has none yet.
    ''' Returns False if the user cancels or the save fails.
    ''' </summary>
    Friend Function FileSave(Optional ByVal SaveAs As Boolean = False) As Boolean
        SaveForm()
        Dim FileName As String = Hydro.FileName
        If SaveAs OrElse String.IsNullOrEmpty(FileName) Then
            FileName = SaveFileName(IIf(String.IsNullOrEmpty(FileName), "", Path.GetDirectoryName(FileName)), arFileFilter(enumFileType.HNP), Path.GetFileName(FileName), "Save As")
            If String.IsNullOrEmpty(FileName) Then Return False
        End If
        If Not SaveHNPFile(FileName) Then Return False
        Hydro.FileName = FileName
        Return True
    End Function

End Class
End Namespace
