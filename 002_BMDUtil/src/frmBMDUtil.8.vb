Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a .BMDUtil batch file (File > Run Batch, or the command line). Declared so the callers
    ''' build; batch processing comes with that job.
    ''' </summary>
    Friend Sub RunBatch(FileName As String, IsCommandLine As Boolean)
        Throw New NotImplementedException("Batch processing: " & FileName)
    End Sub

End Class
