' Stand-in for Ookii.Dialogs.WinForms.VistaFolderBrowserDialog (the Ookii.Dialogs.WinForms package),
' built into BMDUtil: the members modCommon.RunProgram uses, shown through the framework's
' FolderBrowserDialog.
Namespace Global.Ookii.Dialogs.WinForms

    Public Class VistaFolderBrowserDialog
        Implements IDisposable

        Private ReadOnly dlg As New FolderBrowserDialog

        Public Property Description As String
            Get
                Return dlg.Description
            End Get
            Set(value As String)
                dlg.Description = value
            End Set
        End Property

        ''' <summary>
        ''' The framework dialog has no title of its own; the description is always shown.
        ''' </summary>
        Public Property UseDescriptionForTitle As Boolean

        Public Property ShowNewFolderButton As Boolean
            Get
                Return dlg.ShowNewFolderButton
            End Get
            Set(value As Boolean)
                dlg.ShowNewFolderButton = value
            End Set
        End Property

        Public Property SelectedPath As String
            Get
                Return dlg.SelectedPath
            End Get
            Set(value As String)
                dlg.SelectedPath = value
            End Set
        End Property

        Public Function ShowDialog() As DialogResult
            Return dlg.ShowDialog
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            dlg.Dispose()
        End Sub
    End Class

End Namespace
