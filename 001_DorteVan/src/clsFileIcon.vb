Namespace DorteVan
''' <summary>
''' The icon the system shows for a file, large (32x32) or small (16x16) as Flags asks.
''' </summary>
Friend Class clsFileIcon

    Friend Enum SHGetFileInfoConstants
        SHGFI_LARGEICON = &H0
        SHGFI_SMALLICON = &H1
    End Enum

    Friend Flags As SHGetFileInfoConstants = SHGetFileInfoConstants.SHGFI_LARGEICON
    Private ReadOnly FileName As String

    Friend Sub New(ByVal FileName As String)
        Me.FileName = FileName
    End Sub

    Friend ReadOnly Property ShellIcon As Icon
        Get
            'A file that is not there gets the general application icon, as the shell gives
            Dim Large As Icon = If(IO.File.Exists(FileName), Icon.ExtractAssociatedIcon(FileName), SystemIcons.Application)
            If Flags = SHGetFileInfoConstants.SHGFI_SMALLICON Then Return New Icon(Large, 16, 16)
            Return Large
        End Get
    End Property

End Class
End Namespace
