' Stands in for the WRDB library's INI file class (WRDB.Data.clsIniFile): reads and writes
' Windows-style INI files, keeping sections and keys in the order they were read or added.
Imports System.IO

Namespace Data

    Public Class clsIniFile

        Private Class clsSection
            Public Name As String
            Public Keys As New List(Of String)
            Public Values As New List(Of String)
        End Class

        Private ReadOnly _FileName As String
        Private ReadOnly Sections As New List(Of clsSection)

        ''' <summary>
        ''' Reads the file if it exists. With CreateIfMissing, a missing file is created empty at once.
        ''' </summary>
        Public Sub New(ByVal FileName As String, Optional ByVal CreateIfMissing As Boolean = True)
            _FileName = FileName
            If File.Exists(FileName) Then
                Dim Section As clsSection = Nothing
                For Each s As String In File.ReadAllLines(FileName)
                    s = s.Trim
                    If s = "" OrElse s.StartsWith(";") Then Continue For
                    If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                        Section = GetSection(s.Substring(1, s.Length - 2).Trim, True)
                    ElseIf Section IsNot Nothing AndAlso s.Contains("=") Then
                        Dim i As Integer = s.IndexOf("=")
                        Section.Keys.Add(s.Substring(0, i).Trim)
                        Section.Values.Add(s.Substring(i + 1).Trim)
                    End If
                Next
            ElseIf CreateIfMissing Then
                Save("")
            End If
        End Sub

        Private Function GetSection(ByVal Name As String, ByVal Create As Boolean) As clsSection
            For Each Section As clsSection In Sections
                If String.Equals(Section.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return Section
            Next
            If Not Create Then Return Nothing
            GetSection = New clsSection With {.Name = Name}
            Sections.Add(GetSection)
        End Function

        Private Shared Function KeyIndex(ByVal Section As clsSection, ByVal Key As String) As Integer
            Return Section.Keys.FindIndex(Function(k) String.Equals(k, Key, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function GetSectionNames() As List(Of String)
            Return Sections.Select(Function(s) s.Name).ToList
        End Function

        Public Sub AddSection(ByVal Section As String)
            GetSection(Section, True)
        End Sub

        ''' <summary>
        ''' Adds the key (and its section if needed). An existing key gets the new value only if Overwrite.
        ''' </summary>
        Public Sub AddKey(ByVal Key As String, ByVal Value As String, ByVal Section As String, Optional ByVal Overwrite As Boolean = True)
            Dim sec As clsSection = GetSection(Section, True)
            Dim i As Integer = KeyIndex(sec, Key)
            If i = -1 Then
                sec.Keys.Add(Key)
                sec.Values.Add(Value)
            ElseIf Overwrite Then
                sec.Values(i) = Value
            End If
        End Sub

        Public Function GetKeyNames(ByVal Section As String) As List(Of String)
            Dim sec As clsSection = GetSection(Section, False)
            Return If(sec Is Nothing, New List(Of String), New List(Of String)(sec.Keys))
        End Function

        ''' <summary>
        ''' Returns the key's text, or "" if the section or key is missing.
        ''' </summary>
        Public Function GetKeyText(ByVal Section As String, ByVal Key As String) As String
            Dim sec As clsSection = GetSection(Section, False)
            If sec Is Nothing Then Return ""
            Dim i As Integer = KeyIndex(sec, Key)
            Return If(i = -1, "", sec.Values(i))
        End Function

        ''' <summary>
        ''' Changes an existing key; with Options "alwayscreate" a missing section or key is added.
        ''' </summary>
        Public Sub SetKeyText(ByVal Section As String, ByVal Key As String, ByVal Value As String, Optional ByVal Options As String = "")
            Dim Create As Boolean = String.Equals(Options, "alwayscreate", StringComparison.OrdinalIgnoreCase)
            Dim sec As clsSection = GetSection(Section, Create)
            If sec Is Nothing Then Exit Sub
            If KeyIndex(sec, Key) <> -1 OrElse Create Then AddKey(Key, Value, Section)
        End Sub

        ''' <summary>
        ''' Writes all sections to FileName, or to the file this instance was opened with if "".
        ''' </summary>
        Public Sub Save(ByVal FileName As String)
            If FileName = "" Then FileName = _FileName
            Dim Dir As String = Path.GetDirectoryName(Path.GetFullPath(FileName))
            CreateDirectoryIfNotExists(Dir)
            Using sw As New StreamWriter(FileName, False)
                For Each Section As clsSection In Sections
                    sw.WriteLine("[{0}]", Section.Name)
                    For i As Integer = 0 To Section.Keys.Count - 1
                        sw.WriteLine("{0}={1}", Section.Keys(i), Section.Values(i))
                    Next
                    sw.WriteLine()
                Next
            End Using
        End Sub

    End Class

End Namespace
