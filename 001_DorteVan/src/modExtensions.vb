Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace DorteVan
Friend Module modExtensions

    ''' <summary>
    ''' Turns double buffering of a control (a grid, say) on or off from outside it: Control.DoubleBuffered
    ''' is Protected, so it is set through reflection.
    ''' </summary>
    <Extension()>
    Friend Sub DoubleBuffered(ByVal Ctl As Control, ByVal Setting As Boolean)
        GetType(Control).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Ctl, Setting, Nothing)
    End Sub

End Module
End Namespace
