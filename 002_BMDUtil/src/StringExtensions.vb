'''----------------------------------------------------------------------------------------------------------------------------------------------------
'''' <remarks>
'''' This module contains functions for manipulating string variables
'''' </remarks>
'''----------------------------------------------------------------------------------------------------------------------------------------------------
Friend Module StringExtensions

    ''' <summary>
    ''' Call this function to convert a string to Benchmark Dose formatting.  This is the opposite of the REALM ToDisp function
    ''' that takes out the \t and \n characters.
    ''' </summary>
    ''' <param name="s">String being converted.</param>
    ''' <returns>String with \t, \n, \n, and \b characters put back into the string.</returns>
    ''' <remarks>
    ''' </remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ToFmt(ByVal s As String) As String
        ' Escaped backslashes are parked in a placeholder character first, so the "\n" inside
        ' "\\n" is not turned into a line break. For example "a\\nb" comes back as "a\nb" with
        ' a literal backslash. Any placeholder character already in s also comes back as a
        ' backslash.
        Dim x As String
        Const UnusedChar As String = ChrW(1)
        x = s.Replace("\\", UnusedChar) 'Replace \\ with a seemingly unused character
        ' "\b" becomes the bullet character U+2022, not a backspace.
        x = x.Replace("\n", vbNewLine).Replace("\t", vbTab).Replace("\b", ChrW(&H2022))
        Return x.Replace(UnusedChar, "\")
    End Function

    ''' <summary>
    ''' String extension.  Truncates a string to the requested length.
    ''' </summary>
    ''' <param name="s">String to be truncated.</param>
    ''' <param name="MaxLength">Requested string length.</param>
    ''' <returns>String with a length equal to or less than MaxLength.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function Truncate(ByVal s As String, ByVal MaxLength As Integer)
        ' Strings within MaxLength are returned unchanged. A negative MaxLength makes
        ' Substring throw.
        If s.Length > MaxLength Then
            Return s.Substring(0, MaxLength)
        Else
            Return s
        End If
    End Function

    ''' <summary>
    ''' String extension.  Compares two strings disregarding case.
    ''' </summary>
    ''' <param name="s1">String 1.</param>
    ''' <param name="s2">String 2.</param>
    ''' <returns>True if the strings are equal regardless of case.  False if not.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function EqualsIgnoreCase(ByVal s1 As String, ByVal s2 As String) As Boolean
        ' The comparison uses the current culture's case rules. Nothing does not equal an
        ' empty string here, but two Nothings are equal.
        Return String.Compare(s1, s2, True) = 0
    End Function

    ''' <summary>
    ''' Split s into an array of strings, each split by SeparatorString.
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="SeparatorString">The string that splits s.</param>
    ''' <param name="RemoveEmptyEntries">If True, remove empty entries.</param>
    ''' <param name="TrimEntries">If True, trim the entries.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function SplitString(ByVal s As String, SeparatorString As String, Optional ByVal RemoveEmptyEntries As Boolean = False, Optional ByVal TrimEntries As Boolean = True) As String()
        ' The separator is first swapped for a backtick so the single-character Split can be
        ' used. A backtick already in s therefore splits there too. Empty entries are removed
        ' before trimming, so whitespace-only entries survive as empty strings.
        Dim out As String() = s.Replace(SeparatorString, "`").Split(New Char() {"`"c}, IIf(RemoveEmptyEntries, StringSplitOptions.RemoveEmptyEntries, StringSplitOptions.None))
        If TrimEntries Then
            For i As Integer = 0 To out.Length - 1
                out(i) = out(i).Trim
            Next
        End If
        Return out
    End Function

    ''' <summary>Returns true if s contains any of the chars in value</summary>
    ''' <param name="s">String to search</param>
    ''' <param name="value">String containing chars to search for.</param>
    ''' <param name="comparisonType">String comparison type</param>
    ''' <returns>True if s contains any of the chars in value; otherwise, false.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ContainsAny(ByVal s As String, ByVal value As String, Optional ByVal comparisonType As StringComparison = StringComparison.InvariantCulture)
        ' Each character is tested on its own, so an empty value gives False.
        For Each c As Char In value.ToCharArray
            If s.IndexOf(CStr(c), comparisonType) >= 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>Returns true if s contains any of the strings in values</summary>
    ''' <param name="s">String to search</param>
    ''' <param name="values">One or more typeStrings to test containment.</param>
    ''' <param name="comparisonType">String comparison type</param>
    ''' <returns>True if s contains any string in values; otherwise, false.</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ContainsAny(ByVal s As String, ByVal comparisonType As StringComparison, ParamArray values() As String)
        ' Returns True on the first match, and False when no values are passed. An empty
        ' string in values always matches.
        For Each StringValue As String In values
            If s.IndexOf(StringValue, comparisonType) >= 0 Then Return True
        Next
        Return False
    End Function

End Module
