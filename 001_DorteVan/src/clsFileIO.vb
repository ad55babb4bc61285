Imports System.IO
Imports System.Text

Namespace DorteVan
Class clsFileIO

  Private sr As StreamReader
  Private sw As StreamWriter

  Private _FileName As String
  Private _FileMode As enumFileMode
  Private _LineRead As String
  Private _LineNum As Integer
  Private _Item As String()
  Private _ItemNum As Integer
  Private sb As StringBuilder = New StringBuilder

  ''' <summary>
  ''' Inside this class, enumFileMode names this nested enum and not the module-level one with the
  ''' same members, so callers pass clsFileIO.enumFileMode values.
  ''' </summary>
  Enum enumFileMode As Integer
    Read
    Write
  End Enum

  ''' <summary>
  ''' The file opens immediately, so a missing file or bad path throws from the constructor. In
  ''' Write mode an existing file is overwritten.
  ''' </summary>
  Friend Sub New(ByVal FileName As String, ByVal FileMode As enumFileMode)

    Me._FileMode = FileMode
    Me._FileName = FileName
    OpenFile()

  End Sub

  ''' <summary>
  ''' Opens the file in the mode for the class.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function OpenFile() As Boolean

    'Is the file currently open?  If so, close it.
    Me.CloseFile()

    'Open the appropriate StreamWriter or StreamReader
    If Me._FileMode = enumFileMode.Write Then
      sw = New StreamWriter(Me._FileName)
    Else
      sr = New StreamReader(Me._FileName)
    End If
    Me._LineRead = ""
    Me._LineNum = 0
    Return True
  End Function

  ''' <summary>
  ''' Closes the file.
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub CloseFile()
    ' Only the stream for the current mode is closed. Text buffered by Write without a closing
    ' WriteLine is never written.
    If Me._FileMode = enumFileMode.Write Then
      If sw IsNot Nothing Then
        With sw
          .Close()
          .Dispose()
        End With
        sw = Nothing
      Else
        Exit Sub
      End If
    Else
      If sr IsNot Nothing Then
        With sr
          .Close()
          .Dispose()
        End With
        sr = Nothing
      Else
        Exit Sub
      End If
    End If
    Me._LineRead = ""
  End Sub

  ''' <summary>
  ''' Reads the next line from the file.
  ''' </summary>
  ''' <remarks></remarks>
  Friend Function ReadLine() As String
    Try
      Me._LineRead = sr.ReadLine
      ' At end of file this gives an empty line with no items while the line count still advances,
      ' so callers must check EndOfFile to stop.
      If Me._LineRead Is Nothing Then Me._LineRead = ""
      ' Only one quote is stripped from each end; quotes inside the line stay.
      If Me._LineRead.StartsWith("""") Then Me._LineRead = Me._LineRead.Remove(0, 1)
      If Me._LineRead.EndsWith("""") Then Me._LineRead = Me._LineRead.Remove(Me._LineRead.Length - 1, 1)
      Me._LineNum += 1
      ' Tabs and spaces both separate items and empty entries are dropped. A value containing a
      ' space becomes two items, and an empty field between two tabs is lost.
      Me._Item = Me._LineRead.Split(New Char() {vbTab, " "c}, StringSplitOptions.RemoveEmptyEntries)
      Me._ItemNum = 0
      Return Me._LineRead
    Catch ex As Exception
      Throw New Exception(StringFormat("Error occurred while trying to read item {0} on line {1} in file {2}; the last line read was:\n\n{3}", Me._ItemNum + 1, Me._LineNum, Me._FileName.Replace("\", "\\"), Me._LineRead.Replace(vbTab, "<TAB>")), ex)
    End Try
  End Function

  Friend ReadOnly Property StatusText() As String
    Get
      Return StringFormat("Filename: {0}\nLines read: {1}\nLast line: {2}", Me._FileName, Me._LineNum, Me._LineRead.Replace(vbTab, "<TAB>"))
    End Get
  End Property

  ''' <summary>
  ''' Determines whether you are at EOF.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Friend Function EndOfFile() As Boolean
    Return sr.EndOfStream
  End Function

  ''' <summary>
  ''' Gets the next item from the items of the last line read.
  ''' </summary>
  ''' <remarks></remarks>
  Friend Function GetItem() As Object
    Try
      ' Items are handed out in order. Reading past the last one, or before any ReadLine, fails
      ' and is reported with the 1-based item number.
      GetItem = Me._Item(Me._ItemNum)
      Me._ItemNum += 1
    Catch ex As Exception
      Throw New Exception(StringFormat("Error occurred while trying to read item {0} on line {1} in file {2}; the last line read was:\n\n{3}", Me._ItemNum + 1, Me._LineNum, Me._FileName.Replace("\", "\\"), Me._LineRead.Replace(vbTab, "<TAB>")), ex)
    End Try
  End Function

  Friend Function ItemCount() As Integer
    Return _Item.Length
  End Function

  Friend Function GetItems() As Object()
    Try
      Return _Item
    Catch ex As Exception
      Throw New Exception(String.Format("Error occurred while trying to read item {0} on line {1} in file {2}; the last line read was:\n\n{3}", Me._ItemNum + 1, Me._LineNum, Me._FileName.Replace("\", "\\"), Me._LineRead.Replace(vbTab, "<TAB>")), ex)
    End Try
  End Function

  ''' <summary>
  ''' Writes a series of values to the file as a single line, separating values by tabs.
  ''' </summary>
  ''' <param name="Args"></param>
  ''' <remarks>
  ''' Does not include end-of-line characters.
  ''' </remarks>
  Sub Write(ByVal ParamArray Args() As Object)
    Try
      For I As Integer = 0 To Args.Length - 1
        ' The tab goes in only once the buffer has text, so a Nothing or empty first value adds no
        ' column and the next value shifts left. Enums are appended by name here, unlike
        ' WriteLine.
        If sb.ToString.Length > 0 Then sb.Append(vbTab)
        If Args(I) IsNot Nothing Then
          sb.Append(Args(I))
        End If
      Next
    Catch ex As Exception
      Throw New Exception(String.Format("Error occurred while trying to write line {0} to file {1}; the last line to be written was:\n\n{2}", Me._LineNum + 1, Me._FileName.Replace("\", "\\"), sb.ToString.Replace(vbTab, "<TAB>")), ex)
    End Try
  End Sub

  ''' <summary>
  ''' Writes a series of values to the file as a single line, separating values by tabs.
  ''' </summary>
  ''' <param name="Args"></param>
  ''' <remarks>
  ''' Automatically appends end-of-line characters and clears the buffer after the write.
  ''' </remarks>
  Sub WriteLine(ByVal ParamArray Args() As Object)
    ' Counted before the write so the error message names the line being written.
    Me._LineNum += 1
    Try
      For I As Integer = 0 To Args.Length - 1
        If Me.sb.ToString.Length > 0 Then sb.Append(vbTab)
        If Args(I) IsNot Nothing Then
          If Args(I).GetType.IsEnum Then
            ' Enums are written as their integer values.
            sb.Append(CInt(Args(I)))
          Else
            sb.Append(Args(I))
          End If
        End If
      Next
      sw.WriteLine(Me.sb.ToString)
      Me.sb = New StringBuilder
    Catch ex As Exception
      Throw New Exception(String.Format("Error occurred while trying to write line {0} to file {1}; the last line to be written was:\n\n{2}", Me._LineNum, Me._FileName.Replace("\", "\\"), Me.sb.ToString.Replace(vbTab, "<TAB>")), ex)
    End Try
  End Sub

End Class
End Namespace
