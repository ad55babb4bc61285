Imports System.Text

Friend Module ListExtensions

    ''' <summary>
    ''' Sort of like Replace for strings.
    ''' </summary>
    ''' <param name="words"></param>
    ''' <param name="value"></param>
    ''' <param name="compareType"></param>
    ''' <param name="removeAll">Remove all elements. If false, only the first is removed.</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Remove(ByVal words As List(Of String), ByVal value As String, ByVal compareType As StringComparison, Optional ByVal removeAll As Boolean = True)
        ' With removeAll every element equal to value under compareType is removed; otherwise
        ' only the first match goes, and nothing changes when there is no match.
        If removeAll Then
            words.RemoveAll(Function(u) u.Equals(value, compareType))
        Else
            Dim index As Integer = words.FindIndex(Function(u) u.Equals(value, compareType))
            If index >= 0 Then words.RemoveAt(index)
        End If
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Function ToCSV(ByVal lst As List(Of String), Optional ByVal Separator As String = ", ") As String
        Dim sb As New StringBuilder
        For Each item As String In lst
            ' The separator is added only once text has been written, so an empty list gives
            ' an empty string.
            If sb.Length > 0 Then sb.Append(Separator)
            sb.Append(TestNull(item, "<NULL>"))
        Next
        Return sb.ToString()
    End Function

End Module
