Namespace DorteVan
''' <summary>
''' Draws attention to a form that finished its work: its title flashes Count times.
''' </summary>
Friend Class FlashWindow

    Friend Shared Sub Flash(ByVal Form As Form, ByVal Count As Integer)
        Dim Title As String = Form.Text
        Dim n As Integer = 0
        Dim tmr As New Timer With {.Interval = 500}
        AddHandler tmr.Tick, Sub()
                                 n += 1
                                 If Form.IsDisposed OrElse n >= 2 * Count Then
                                     tmr.Dispose()
                                     If Not Form.IsDisposed Then Form.Text = Title
                                 Else
                                     Form.Text = If(n Mod 2 = 1, "*** " & Title & " ***", Title)
                                 End If
                             End Sub
        tmr.Start()
    End Sub

End Class
End Namespace
