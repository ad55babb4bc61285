Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace DorteVan
Module modExtensions

    ''' <summary>
    ''' Sets a control's protected DoubleBuffered property, e.g. to stop a grid flickering.
    ''' </summary>
    <Extension()>
    Friend Sub DoubleBuffered(ByVal ctl As Control, ByVal Value As Boolean)
        GetType(Control).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(ctl, Value, Nothing)
    End Sub

End Module
End Namespace
