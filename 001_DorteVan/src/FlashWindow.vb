Namespace DorteVan
''' <summary>
''' Draws attention to a form whose work has finished, by flashing its caption.
''' </summary>
Friend NotInheritable Class FlashWindow

    Private Const Marker As String = "*** "

    ''' <summary>
    ''' Flashes the caption of frm Count times (a marker put in front of it for half a second, then
    ''' taken away for half a second) and brings the form to the front; returns at once, the flashing
    ''' goes on from a timer of the form's thread.
    ''' </summary>
    Public Shared Sub Flash(frm As Form, Count As Integer)
        Dim Ticks As Integer = 0
        Dim tmr As New Timer With {.Interval = 500}
        AddHandler tmr.Tick,
            Sub()
                Ticks += 1
                If frm.IsDisposed Then tmr.Dispose() : Exit Sub
                If frm.Text.StartsWith(Marker) Then
                    frm.Text = frm.Text.Substring(Marker.Length)
                ElseIf Ticks < 2 * Count Then
                    frm.Text = Marker & frm.Text
                End If
                If Ticks >= 2 * Count Then tmr.Dispose()
            End Sub
        frm.Activate()
        tmr.Start()
    End Sub

End Class
End Namespace
