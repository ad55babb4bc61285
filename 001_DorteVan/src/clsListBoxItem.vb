' Pairs a display string with an integer tag for list controls; ToString returns the string, and
' Equals matches any object whose ToString equals it, ignoring the tag.
Namespace DorteVan
Public Class clsListBoxItem
    Public Property ItemString As String
    Public Property ItemData As Integer
    Sub New()
    End Sub
    Sub New(_ItemString As String, _ItemData As Integer)
        Me.ItemString = _ItemString
        Me.ItemData = _ItemData
    End Sub
    Public Overrides Function ToString() As String
        Return Me.ItemString
    End Function
    Public Overrides Function Equals(obj As Object) As Boolean
        If obj Is Nothing Then Return False
        Return (obj.ToString = Me.ItemString)
    End Function
End Class
End Namespace
