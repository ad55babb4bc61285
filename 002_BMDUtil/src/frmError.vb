' Shows error text in message boxes through shared overloads, which place the caller's prefix
' directly before the exception message and stack trace with no separator.
Imports VB = Microsoft.VisualBasic
Friend Class frmError
    Inherits System.Windows.Forms.Form

    ' Procedure to display a BMD Error supplied code
    Friend Shared Sub ErrorMsg(ByVal ErrMsg As String, ByVal ex As Exception)
        ' An empty ErrMsg, as the sine-curve fit passes, leaves only the exception message
        ' followed by its stack trace.
        MessageBox.Show(ErrMsg & ex.Message & ex.StackTrace)
    End Sub

    Friend Shared Sub ErrorMsg(ByVal ErrMsg As String)
        MessageBox.Show(ErrMsg)
    End Sub

    Friend Shared Sub ErrorMsg(ByVal ErrMsg As String, ByVal ex As Exception, ByVal Proj As WRDB.Data.clsProject)
        MessageBox.Show(ErrMsg & ex.Message & ex.StackTrace)
    End Sub

    Friend Shared Function CheckError(ErrMsg As String) As Boolean
        Return False
    End Function

    Friend Shared Sub ErrorMsg(ByVal ex As Exception)
        MessageBox.Show(ex.Message & ex.StackTrace)
    End Sub

End Class
