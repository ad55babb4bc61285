' Dialog that asks for a boundary-condition type through three option buttons and exposes the
' choice as enumBCType; OK stays disabled until one is checked.
Namespace DorteVan
Public Class frmBCType

    ''' <summary>
    ''' The getter checks Flow, then Depth, then Rating_Table, returning Unknown if none is checked;
    ''' setting Unknown clears all three, which disables OK through the CheckedChanged handler.
    ''' </summary>
    Friend Property BCType As enumBCType
        Get
            If optFlow.Checked Then
                Return enumBCType.Flow
            ElseIf optDepth.Checked Then
                Return enumBCType.Depth
            ElseIf optRatingTable.Checked Then
                Return enumBCType.Rating_Table
            Else
                Return enumBCType.Unknown
            End If
        End Get
        Set(value As enumBCType)
            Select Case value
                Case enumBCType.Flow
                    optFlow.Checked = True
                Case enumBCType.Depth
                    optDepth.Checked = True
                Case enumBCType.Rating_Table
                    optRatingTable.Checked = True
                Case enumBCType.Unknown
                    optFlow.Checked = False
                    optDepth.Checked = False
                    optRatingTable.Checked = False
            End Select
        End Set
    End Property

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by all three buttons, so any check change re-evaluates whether OK can be pressed.
    ''' </summary>
    Private Sub optFlow_CheckedChanged(sender As Object, e As EventArgs) Handles optFlow.CheckedChanged, optDepth.CheckedChanged, optRatingTable.CheckedChanged
        OK_Button.Enabled = optFlow.Checked Or optDepth.Checked Or optRatingTable.Checked
    End Sub

End Class
End Namespace
