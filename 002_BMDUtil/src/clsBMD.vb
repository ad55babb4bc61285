Option Explicit On
Imports System.Runtime.InteropServices
Imports System.IO
Imports Ookii.Dialogs.WinForms
Imports System.Collections.Generic

Public Class clsBMD
  Implements IDisposable

  'purpose: to offer a simple interface to read/write files that comply
  '         with the Basin Model Data format (e.g., data sets produced by HSPF and CE-QUAL-W2 models)

  'data:

  Private Const HeaderSize As Integer = 78
	Private Const SpaceSize As Integer = 28
	Private Const VarSize As Integer = 30
	Private Const VarNameSize As Integer = 18
	Private Const VarUnitSize As Integer = 12
	Private Const ConcSize As Integer = 4
	Private Const TimeSize As Integer = 8
	Private Const SegNameSize As Integer = 15
  Private Const BufferSize_Large As Integer = 102400
  Private Const BufferSize_Small As Integer = 128

  Private Const MemoryError As String = "Insufficient memory available to process this BMD file in RAM; configure software to use disk-based option."

	'locations shown in bytes
	Private Enum enumLocation
		locSeedTime = 9
		''' <summary>
		''' The 41 bytes are OldSeedTime, SeedSecond and SeedJDay (4 each), the one-byte flag and 28
		''' spaces.
		''' </summary>
		locNumSegments = locSeedTime + 41
		locNumTimes = locNumSegments + 4
		locNumVars = locNumTimes + 4
		locStartTime = locNumVars + 4
		locEndTime = locStartTime + 8
		locVars = locEndTime + 8
	End Enum


  ''' <summary>
  ''' Field widths add up to HeaderSize: 3+1+1+4+4+4+4+1+28+4+4+4+8+8 = 78.
  ''' </summary>
  Private Structure structBMDHeader
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)>
		<VBFixedString(3)>
		Dim Signature As String
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=1)>
		<VBFixedString(1)>
		Dim SourceType As String
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=1)>
		<VBFixedString(1)>
		Dim Producer As String
		Dim Version As Single
		Dim OldSeedTime As UInt32
		Dim SeedSecond As Integer
		Dim SeedJDay As Integer
		Dim IsOptimized As Boolean
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=SpaceSize)>
		<VBFixedString(SpaceSize)>
		Dim Spaces As String
		Dim NumSegments As Integer
		Dim NumTimes As Integer
		Dim NumVars As Integer
		Dim StartTime As Double
		Dim EndTime As Double
	End Structure

  Private locConc As Long
	Private locMinMaxOverVars As Long
	Private locMinMaxOverVarSegs As Long
	Private locSegmentNames As Long
  Private locTimes As Long
  Private _BR As BinaryReader
  Private _BW As BinaryWriter
  Private _File As FileStream
  Private _CreateFile As Boolean
  Private _InRam As Boolean
  Private _FileName As String
  Public Property FileName() As String
    Get
      Return _FileName
    End Get
    Set(ByVal value As String)
      _FileName = value
    End Set
  End Property
  Private _BypassBoundsChecking As Boolean = False 'assume innocence
  Public Property BypassBoundsChecking() As Boolean
    Get
      Return _BypassBoundsChecking
    End Get
    Set(ByVal value As Boolean)
      _BypassBoundsChecking = value
    End Set
  End Property
  Private _Header As structBMDHeader
  Private _VarNames() As String
  Private _VarUnits() As String
  Private _Conc(,,) As Single
  Private _Times() As Double
  Private _MinOverVars() As Single
  Private _MaxOverVars() As Single
  Private _MinOverVarSegs(,) As Single
  Private _MaxOverVarSegs(,) As Single
	Private _SegmentNames() As String
  Private _SeedDate As Date
  Private _IsFileOpen As Boolean = False
  Private Property IsFileOpen() As Boolean
    Get
      Return _IsFileOpen
    End Get
    Set(ByVal value As Boolean)
      _IsFileOpen = value
    End Set
  End Property
  Private _KeepFileOpen As Boolean = False
  Public Property KeepFileOpen() As Boolean
    Get
      Return _KeepFileOpen
    End Get
    Set(ByVal value As Boolean)
      _KeepFileOpen = value
      ' Setting False closes right away, which for a created file writes it out.
      If Not _KeepFileOpen Then Close()
    End Set
  End Property
  Public Event RevertingToDiskBased()
  Public Event Progress(ByVal status As String, ByVal pct As Integer)
  Public Sub Initialize(ByVal Filename As String, ByVal CreateFile As Boolean, Optional ByVal SeedYear As Integer = 1970, Optional ByVal InRam As Boolean = True, Optional ByVal NumTimes As Integer = 0, Optional ByVal NumSegments As Integer = 0, Optional ByVal NumVars As Integer = 0)

    _FileName = Filename
    _CreateFile = CreateFile

    With _Header
      If CreateFile Then

        'delete old one before writing new one...
        If File.Exists(Filename) Then File.Delete(Filename)

        'write new header
        .OldSeedTime = 0
        ' New files are seeded at midnight on 1 January with SeedSecond 0, so the seed survives
        ' the whole-day Julian conversion.
        _SeedDate = New Date(SeedYear, 1, 1)
        .SeedJDay = GregorianToJulian(_SeedDate)
        .SeedSecond = 0
        .IsOptimized = False
        .Spaces = "".PadRight(SpaceSize, " ")
        .NumTimes = NumTimes 'could be updated when data is written
        .NumSegments = NumSegments
        .NumVars = NumVars
        Try
          If .NumVars > 0 Then
            ReDim _VarNames(.NumVars - 1)
            ReDim _VarUnits(.NumVars - 1)
            ReDim _MinOverVars(.NumVars - 1)
            ReDim _MaxOverVars(.NumVars - 1)
          Else
            ReDim _VarNames(5), _VarUnits(5) 'in case we never know the # vars
          End If
          If .NumSegments > 0 Then
            ReDim _SegmentNames(.NumSegments - 1)
          Else
            ReDim _SegmentNames(5) 'in case we never know the # segments
          End If
          If .NumVars > 0 And .NumSegments > 0 Then
            ResetMinMax()
          End If
          If .NumTimes > 0 Then
            ReDim _Times(.NumTimes - 1)
          Else
            ' These are spare slots; the Time setter grows the array 500 at a time.
            ReDim _Times(500) 'in case we never know the # times
					End If
        Catch e As System.OutOfMemoryException
          Throw New OutOfMemoryException(MemoryError, e)
        End Try

        ComputeLocs()

        ' FileMode.CreateNew throws if the file exists, which is why it is deleted above.
        _File = New FileStream(_FileName, FileMode.CreateNew, FileAccess.ReadWrite, FileShare.ReadWrite, BufferSize_Small, FileOptions.RandomAccess)
        ' With ASCII each char is one byte, so ReadChars(n) and writing n chars move exactly n
        ' bytes, matching the fixed field widths.
        _BR = New BinaryReader(_File, System.Text.Encoding.ASCII)
        _BW = New BinaryWriter(_File, System.Text.Encoding.ASCII)
        IsFileOpen = True

      Else

        'open for Read (default)
        _InRam = InRam
        ' When reading, the dimensions come from the header.
        If NumTimes + NumSegments + NumVars <> 0 Then
          Throw New ApplicationException("clsBMD.Initialize: do not specify dimensions unless CreateFile is true!")
        End If
        If Not File.Exists(Filename) Then
          Throw New FileNotFoundException()
        Else
          _File = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.Read, BufferSize_Large, FileOptions.RandomAccess)
          _BR = New BinaryReader(_File, System.Text.Encoding.ASCII)
          IsFileOpen = True
          ReadHeader()
          'ComputeLocs should be called by ReadHeader if everything goes well...
        End If

      End If
    End With
  End Sub
  Public Sub New(ByVal FileName As String, ByVal CreateFile As Boolean, Optional ByVal SeedYear As Integer = 1970, Optional ByVal InRam As Boolean = True, Optional ByVal NumTimes As Integer = 0, Optional ByVal NumSegments As Integer = 0, Optional ByVal NumVars As Integer = 0)
    Initialize(FileName, CreateFile, SeedYear, InRam, NumTimes, NumSegments, NumVars)
  End Sub
  Public Sub New()
  End Sub
  ''' <summary>
  ''' Times are fractional days after the seed. With a 1970-01-01 seed, 1.25 is 1970-01-02 06:00,
  ''' rounded to the whole second.
  ''' </summary>
  Private Function GetDate(ByVal TimeValue As Double) As Date
    'purpose: return a date based on the TimeValue for this BMD
    Return RoundDateTime(_SeedDate.AddDays(TimeValue))
  End Function
  Private Function GetDouble(ByVal DateTime As Date) As Double
    Return DateTime.Subtract(_SeedDate).TotalDays
  End Function
  ''' <summary>
  ''' With KeepFileOpen set, an open file is left as is; otherwise reopening an open file throws.
  ''' Cached times and concentrations are dropped so they reload lazily from disk.
  ''' </summary>
  Public Sub Reopen()
    If KeepFileOpen Then
      If IsFileOpen Then Return
    ElseIf IsFileOpen Then
      Throw New IOException("Tried to reopen BMD file that had not been closed")
    End If
    _File = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.Read, BufferSize_Large, FileOptions.RandomAccess)
    _BR = New BinaryReader(_File, System.Text.Encoding.ASCII)
    _Conc = Nothing
    _Times = Nothing
    ReadHeader()
    ComputeLocs()
    IsFileOpen = True
	End Sub
  Public Sub Close()
    ' Only a created file is written here. The steps must follow ComputeLocs order because every
    ' write after the grid runs on sequentially: grid, times, min/max per variable, min/max per
    ' variable and segment, names.
    If _CreateFile Then
      With _Header
        ' NumTimes may have grown through the setters. The header is written with the final count,
        ' and ComputeLocs then moves locTimes and everything after it.
        WriteHeader()
        ComputeLocs()
        Dim buf() As Byte = Nothing
        If _InRam Then
          ' If no value was ever set, a zero grid is still written so the times land at locTimes.
          If _Conc Is Nothing Then ReDim _Conc(.NumTimes - 1, .NumSegments - 1, .NumVars - 1)
          _File.Seek(locConc, SeekOrigin.Begin)
          Try
            buf = New Byte((_Header.NumTimes * _Header.NumSegments * _Header.NumVars * ConcSize) - 1) {}
            Buffer.BlockCopy(_Conc, 0, buf, 0, buf.Length)
            _BW.Write(buf, 0, buf.Length)
          Catch e As OutOfMemoryException
            Throw New OutOfMemoryException(MemoryError, e)
          Finally
            If buf IsNot Nothing Then Array.Clear(buf, 0, buf.Length)
          End Try
          ' In RAM mode min/max are rebuilt from the grid. In disk mode they are the running
          ' values kept by the setters.
          RecalcMinMax()
        Else
          ' In disk mode the grid was written in place by the setters.
          _File.Seek(locTimes, SeekOrigin.Begin)
        End If
        'write times
        Try
          ' Only the first NumTimes entries are written; _Times may carry spare slots.
          buf = New Byte((_Header.NumTimes * TimeSize) - 1) {}
          Buffer.BlockCopy(_Times, 0, buf, 0, buf.Length)
          _BW.Write(buf, 0, buf.Length)
        Catch e As OutOfMemoryException
          Throw New OutOfMemoryException(MemoryError, e)
        Finally
          If buf IsNot Nothing Then Array.Clear(buf, 0, buf.Length)
        End Try
        'write min/max records
        For i As Integer = 0 To .NumVars - 1
          _BW.Write(_MinOverVars(i))
          _BW.Write(_MaxOverVars(i))
        Next i
        For i As Integer = 0 To .NumVars - 1
          For j As Integer = 0 To .NumSegments - 1
            _BW.Write(_MinOverVarSegs(i, j))
            _BW.Write(_MaxOverVarSegs(i, j))
          Next j
        Next i
        'write segment names
        For segIndex As Integer = 0 To .NumSegments - 1
          ' NullString keeps at most 14 characters plus a null, so every name takes exactly 15
          ' bytes.
          _BW.Write(NullString(_SegmentNames(segIndex), SegNameSize))
        Next segIndex
      End With
    End If
    If _BR IsNot Nothing Then _BR.Close()
    If _BW IsNot Nothing Then _BW.Close()
    IsFileOpen = False
    _File.Close()
  End Sub
  Public Function SeedDate() As Date
    Return _SeedDate
  End Function
  Public Function IsOptimized() As Boolean
    Return _Header.IsOptimized
  End Function
  Public Shared Property Optimization() As Boolean

  ''' <summary>
  ''' "ABC" with length 5 gives A, B, C, null, null. Longer strings keep only length - 1 characters.
  ''' </summary>
  Private Function NullString(ByVal s As String, ByVal length As Integer) As Char()
    'purpose: return an array of chars of size "length" ending with a null terminating character
    ' A name never assigned is written as an empty one.
    Dim chars() As Char = If(s, "").ToCharArray()
    ReDim Preserve chars(length - 1)
    chars(length - 1) = vbNullChar
    Return chars
  End Function
  ''' <summary>
  ''' The file is laid out in this order: 78-byte header, 30 bytes per variable (name and units),
  ''' the concentration grid, 8 bytes per time, a min/max pair per variable, a min/max pair per
  ''' variable and segment, then 15 bytes per segment name. With 2 variables, 3 segments and 10
  ''' times: locConc = 78 + 60 = 138, locTimes = 138 + 240 = 378, locMinMaxOverVars = 458,
  ''' locMinMaxOverVarSegs = 474, locSegmentNames = 522.
  ''' </summary>
  Private Sub ComputeLocs()

    'purpose: set internal locations within this file based on known (e.g. header) information
    '         so we can perform "direct access"
    locConc = HeaderSize + (CLng(_Header.NumVars) * VarSize)
    ' Each product starts from a CLng so it is computed in Long; in Integer it would overflow once
    ' the grid passes 2 GB.
    locTimes = locConc + (CLng(_Header.NumVars) * _Header.NumSegments * _Header.NumTimes * ConcSize)
    locMinMaxOverVars = locTimes + (CLng(_Header.NumTimes) * TimeSize)
    locMinMaxOverVarSegs = locMinMaxOverVars + (CLng(_Header.NumVars) * ConcSize * 2)
    locSegmentNames = locMinMaxOverVarSegs + (CLng(_Header.NumVars) * _Header.NumSegments * ConcSize * 2)

  End Sub
  ''' <summary>
  ''' The optimized block starts right after the segment names and holds one series of NumTimes
  ''' singles per segment, with segments varying fastest inside each variable. With the sizes above,
  ''' segment 1 of variable 1 starts at 522 + 45 + (1 + 3) * 10 * 4 = 727.
  ''' </summary>
  Private Function locOptimized(segIndex As Long, varIndex As Long) As Long
    Return locSegmentNames + _Header.NumSegments * SegNameSize + (segIndex + varIndex * _Header.NumSegments) * _Header.NumTimes * ConcSize
  End Function
  Private Sub ReadHeader()
    With _Header
      Try
        _File.Seek(0, SeekOrigin.Begin)
        .Signature = _BR.ReadChars(3)
        .SourceType = _BR.ReadChars(1)
        .Producer = _BR.ReadChars(1)
        .Version = _BR.ReadSingle()
        .OldSeedTime = _BR.ReadUInt32()
        .SeedSecond = _BR.ReadInt32()
        .SeedJDay = _BR.ReadInt32()
        ' WriteHeader stores "1" when optimized and a space otherwise.
        .IsOptimized = (_BR.ReadChars(1) = "1")
        .Spaces = _BR.ReadChars(SpaceSize)
        .NumSegments = _BR.ReadInt32()
        .NumTimes = _BR.ReadInt32()
        .NumVars = _BR.ReadInt32()
        .StartTime = _BR.ReadDouble()
        .EndTime = _BR.ReadDouble()
        'process old and new Julian dates (1901 vs. 1)
        If .SeedJDay <> 0 And .OldSeedTime = 0 Then
          'new Julian date (value since 1/1/1), OldSeedTime is not used
          _SeedDate = JulianToGregorian(.SeedJDay).AddSeconds(.SeedSecond)
        ElseIf .OldSeedTime <> 0 Then
          'old Julian date (seconds since 1/1/1901) and SeedSecond is not used
          _SeedDate = New Date(1901, 1, 1).AddSeconds(.OldSeedTime)
        Else
          'could be either (if seed date was converted from old to new in 1901 and not converted back)
          _SeedDate = New Date(1970, 1, 1)
        End If
        'read variable names and units (which follow the header in the BMD file)
        'the location attribute in the header only shows where the min/max pairs start
        ReDim _VarNames(.NumVars - 1)
        ReDim _VarUnits(.NumVars - 1)
        For i As Integer = 0 To .NumVars - 1
          ' Fields are padded with nulls to their fixed width, so the nulls are removed before
          ' trimming.
          _VarNames(i) = Replace(_BR.ReadChars(VarNameSize), vbNullChar, "").Trim()
          _VarUnits(i) = Replace(_BR.ReadChars(VarUnitSize), vbNullChar, "").Trim()
        Next i
			ComputeLocs()
        ' The variable records end at locConc, so the reader must jump past the grid and the times
        ' to reach the min/max records.
        _File.Seek(locMinMaxOverVars, SeekOrigin.Begin)
        ReDim _MinOverVars(.NumVars - 1), _MaxOverVars(.NumVars - 1)
        For i As Integer = 0 To .NumVars - 1
          _MinOverVars(i) = _BR.ReadSingle()
          _MaxOverVars(i) = _BR.ReadSingle()
        Next i
        ReDim _MinOverVarSegs(.NumVars - 1, .NumSegments - 1), _MaxOverVarSegs(.NumVars - 1, .NumSegments - 1)
        'read all min & max at once for performance:
        Dim minmaxArray(.NumVars - 1, .NumSegments - 1, 1) As Single
        ' minmaxArray(var, seg, 0 or 1) is row-major, which matches the min-then-max pairs that
        ' Close writes with variables outer and segments inner.
        Dim buf(.NumVars * .NumSegments * ConcSize * 2 - 1) As Byte
        _BR.Read(buf, 0, buf.Length)
        Buffer.BlockCopy(buf, 0, minmaxArray, 0, buf.Length)
        For i As Integer = 0 To .NumVars - 1
          For j As Integer = 0 To .NumSegments - 1
            _MinOverVarSegs(i, j) = minmaxArray(i, j, 0)
            _MaxOverVarSegs(i, j) = minmaxArray(i, j, 1)
          Next j
        Next i
		ReDim _SegmentNames(.NumSegments - 1)
		Try
			For segIndex As Integer = 0 To .NumSegments - 1
			  _SegmentNames(segIndex) = _BR.ReadChars(SegNameSize)
			  'remove nulls
			  _SegmentNames(segIndex) = _SegmentNames(segIndex).Replace(vbNullChar, "").Trim()
			Next segIndex
		Catch ex As Exception
			'assume there IS no segment name data here
			For segIndex As Integer = 0 To .NumSegments - 1
				' Fallback names are two-digit at least: "Segment 03", "Segment 12", "Segment
				' 120".
				_SegmentNames(segIndex) = String.Format("Segment {0:00}", segIndex)
			Next
		End Try
		' The first pass counts the number of levels: every drop in J starts a new one, and the
		' first match counts because previousJ starts at Integer.MaxValue.
		Dim isOldStyleIJK As Integer = 0
		Dim previousJ As Integer = Integer.MaxValue
		' Like treats each ? as one character, so only names of exactly 13 characters such as
		' "I=005 J=012 K" match. Only the first name is tested. With zero segments this index
		' throws, and the outer handler reports that as a corrupt header.
		If _SegmentNames(0) Like "I=??? J=??? K" Then
			For segIndex As Integer = 0 To .NumSegments - 1
				If _SegmentNames(segIndex) Like "I=??? J=??? K" Then
					'parse J to see if it reset (resetting is when we are no longer on the same level)
					Dim curI As Integer = CInt(_SegmentNames(segIndex).Substring(2, 3))
					Dim curJ As Integer = CInt(_SegmentNames(segIndex).Substring(8, 3))
					If curJ < previousJ Then
						isOldStyleIJK += 1
					End If
					previousJ = curJ
				End If
			Next
			previousJ = Integer.MaxValue
			' Levels are numbered downward. For J values 1,2,3,1,2,3 there are two levels, so the
			' first three names get K=2 and the last three get K=1.
			Dim curK As Integer = isOldStyleIJK + 1
			For segIndex As Integer = 0 To .NumSegments - 1
				If _SegmentNames(segIndex) Like "I=??? J=??? K" Then
					'parse J to see if it reset (resetting is when we are no longer on the same level)
					Dim curI As Integer = CInt(_SegmentNames(segIndex).Substring(2, 3))
					Dim curJ As Integer = CInt(_SegmentNames(segIndex).Substring(8, 3))
					If curJ < previousJ Then
						curK -= 1
					End If
					previousJ = curJ
					' Each field is left-aligned in width 3 and the trailing spaces are trimmed.
					' I=5, J=12, K=2 gives "I=5  J=12 K=2".
					_SegmentNames(segIndex) = String.Format("I={0,-3}J={1,-3}K={2,-3}", curI, curJ, curK).Trim()
				End If
			Next

		End If
		'ensure segment names are unique (though, it may affect merging files, if it renames them slightly differently)
		Dim newSegs As New List(Of String)
		' Later duplicates get a counter suffix, so A, A, A becomes "A", "A (1)", "A (2)". This
		' happens only in memory, and SegmentIndex then finds each name once.
		Dim newSegSet As New HashSet(Of String)
		For i As Integer = 0 To .NumSegments - 1
			Dim dup As Integer = 0
			Dim s = _SegmentNames(i)
			Do While newSegSet.Contains(s)
				dup += 1
				s = String.Format("{0} ({1})", _SegmentNames(i), dup)
			Loop
			newSegSet.Add(s)
			newSegs.Add(s)
		Next
		_SegmentNames = newSegs.ToArray()
      Catch e As Exception
        'trap issue!
        If _BR IsNot Nothing Then _BR.Close()
        If _BW IsNot Nothing Then _BW.Close()
        If _File IsNot Nothing Then _File.Close()
        IsFileOpen = False
        Throw New InvalidDataException("Error occurred trying to read the header of the BMD file named: " & _FileName & "; the file may be corrupted.", e)
      End Try
    End With
  End Sub
  Private Sub WriteHeader()

    'purpose: write the header from scratch (based on current metadata)
    'note: VarNames are written here along with the header

    _File.Seek(0, SeekOrigin.Begin)

    With _Header
      .Signature = "BMD"
      .SourceType = Chr(15)
      .Producer = Chr(9)
      .Version = 2
      If _Times IsNot Nothing Then
        .StartTime = _Times(0)
        ' Slots past NumTimes are spare, so the end is the last time written.
        .EndTime = _Times(Math.Max(.NumTimes, 1) - 1)
      End If

      'write, and get old time and seed times
      _BW.Seek(0, SeekOrigin.Begin)
      _BW.Write(.Signature.ToCharArray())
      _BW.Write(.SourceType.ToCharArray())
      _BW.Write(.Producer.ToCharArray())
      _BW.Write(.Version)
      _BW.Write(.OldSeedTime)
      _BW.Write(.SeedSecond)
      _BW.Write(.SeedJDay)
      _BW.Write(CStr(IIf(.IsOptimized, "1", " ")).ToCharArray())
      _BW.Write(.Spaces.ToCharArray())
      _BW.Write(.NumSegments)
      _BW.Write(.NumTimes)
      _BW.Write(.NumVars)
      _BW.Write(.StartTime)
      _BW.Write(.EndTime)

      'write var names and units
      For i As Integer = 0 To .NumVars - 1
        _BW.Write((modCommon.TestNull(_VarNames(i), "").Trim().PadRight(VarNameSize, vbNullChar) & modCommon.TestNull(_VarUnits(i), "").Trim().PadRight(VarUnitSize, vbNullChar)).ToCharArray())
      Next i
    End With
  End Sub
  ''' <summary>
  ''' JulianToGregorian subtracts the same DATESHIFT, so whole days round-trip. CInt rounds
  ''' TotalDays, so a time of day past noon moves to the next day.
  ''' </summary>
  Private Function GregorianToJulian(ByVal DateTime As Date) As Integer

    'purpose: compute julian day, using 1/1/1 as the base date shifted by DATESHIFT
    'Used when seeding dates

    Dim dayZero As New Date(1, 1, 1)
    Dim span As New TimeSpan(DateTime.Ticks - dayZero.Ticks)
    Return CInt(span.TotalDays + DATESHIFT)
  End Function
	Private Const DATESHIFT As Integer = 1721439
    Private Function JulianToGregorian(ByVal Julian As Integer) As Date

    'purpose: shift to 1/1/1 as "day zero" and prepare object to store raw time value

    Dim days As Integer
    days = Julian - DATESHIFT

    Return New Date(1, 1, 1).AddDays(days)

  End Function
  Private Sub ReadTimes()
    'purpose: read the times for this BMD file
    With _Header
      _File.Seek(locTimes, SeekOrigin.Begin)
      'load data into memory (into a byte array for performance)
      Dim buf() As Byte = Nothing
      Try
        ReDim _Times(.NumTimes - 1)
        buf = New Byte((.NumTimes * TimeSize) - 1) {}
        _BR.Read(buf, 0, buf.Length)
        Buffer.BlockCopy(buf, 0, _Times, 0, buf.Length)

      Catch e As OutOfMemoryException
        Throw New OutOfMemoryException(MemoryError, e)
      Finally
        If buf IsNot Nothing Then Array.Clear(buf, 0, buf.Length)
      End Try
    End With
  End Sub
  ''' <summary>
  ''' Call only when _InRam is set: RedimConcs returns True without allocating otherwise. Returns
  ''' False after falling back to disk access, and the read briefly needs a byte buffer as large as
  ''' the whole grid.
  ''' </summary>
  Private Function ReadConcs() As Boolean

    'note: we already have time and element indices

    'read concentrations into RAM (if possible)
    If _Conc IsNot Nothing Then
      Return True
    ElseIf Not RedimConcs() Then
      Return False
    End If

    With _Header
      _File.Seek(locConc, SeekOrigin.Begin)
      'load data into memory (into a byte array for performance)
      Dim buf() As Byte = Nothing
      Try
        buf = New Byte((.NumVars * .NumSegments * .NumTimes * ConcSize) - 1) {}
        _BR.Read(buf, 0, buf.Length)
        Buffer.BlockCopy(buf, 0, _Conc, 0, buf.Length)
      Catch e As OutOfMemoryException
        'release the big array, if possible
        _Conc = Nothing
        'revert to seeking-based I/O
        _InRam = False
        'update user
        RaiseEvent RevertingToDiskBased()
        Return False
      Finally
        If buf IsNot Nothing Then Array.Clear(buf, 0, buf.Length)
      End Try
    End With

    Return True
  End Function

  <DebuggerStepThrough()>
  Private Function RedimConcs() As Boolean

    ' Returns True without allocating when not in RAM mode, so callers must test _InRam first.
    If _Conc IsNot Nothing Or _InRam = False Then
      Return True
    End If

    With _Header
      Try
        ReDim _Conc(.NumTimes - 1, .NumSegments - 1, .NumVars - 1)
        Return True
      Catch e As OutOfMemoryException
        'have to reopen for disk-based approach...
        Me.Close()
        Me.Reopen()
        'update user
        RaiseEvent RevertingToDiskBased()
        'revert to seeking-based I/O
        _InRam = False
        Return False
      End Try
    End With

  End Function
  ''' <summary>
  ''' The sentinels let the first sample replace them. If nothing is ever recorded, these extreme
  ''' values are what get written to the file.
  ''' </summary>
  Private Sub ResetMinMax()
    ReDim _MinOverVars(_Header.NumVars - 1), _MaxOverVars(_Header.NumVars - 1)
    For i As Integer = 0 To _Header.NumVars - 1
      _MinOverVars(i) = Single.MaxValue
      _MaxOverVars(i) = Single.MinValue
    Next i
    ReDim _MinOverVarSegs(_Header.NumVars - 1, _Header.NumSegments - 1), _MaxOverVarSegs(_Header.NumVars - 1, _Header.NumSegments - 1)
    For i As Integer = 0 To _Header.NumVars - 1
      For j As Integer = 0 To _Header.NumSegments - 1
        _MinOverVarSegs(i, j) = Single.MaxValue
        _MaxOverVarSegs(i, j) = Single.MinValue
      Next j
    Next i
  End Sub
  Private Sub RecalcMinMax()
    'purpose: if in RAM, then cycle through every data point and recalc min/max records
    If _InRam Then
      ResetMinMax()
      ' Every iteration holds the same lock for its whole body, because RecalcMinMax does
      ' read-modify-write on shared arrays; in effect the times run one at a time. ResetMinMax
      ' must come first, since it reallocates the array used as the lock. Parallel.For excludes
      ' its upper bound, so t covers 0 to NumTimes - 1.
      Parallel.For(0, _Header.NumTimes, Sub(t)
                                          SyncLock _MinOverVars
                                            For j As Integer = 0 To _Header.NumSegments - 1
                                              For k As Integer = 0 To _Header.NumVars - 1
                                                RecalcMinMax(k, j, _Conc(t, j, k))
                                              Next k
                                            Next j
                                          End SyncLock
                                        End Sub)
      '  Else -- not bothering: users must explicitly set the min/max info
    End If
  End Sub
  Private Sub RecalcMinMax(ByVal VarIndex As Integer, ByVal SegIndex As Integer, ByVal Conc As Single)
    ' Math.Min and Math.Max return NaN when either argument is NaN, so a single NaN sample sticks
    ' in every record it touches.
    _MinOverVars(VarIndex) = Math.Min(_MinOverVars(VarIndex), Conc)
    _MaxOverVars(VarIndex) = Math.Max(_MaxOverVars(VarIndex), Conc)
    _MinOverVarSegs(VarIndex, SegIndex) = Math.Min(_MinOverVarSegs(VarIndex, SegIndex), Conc)
    _MaxOverVarSegs(VarIndex, SegIndex) = Math.Max(_MaxOverVarSegs(VarIndex, SegIndex), Conc)
  End Sub
  Default Public Property Conc(ByVal VarName As String, ByVal SegName As String, ByVal TimeIndex As Integer) As Single
    Get
      Return Me.Conc(VarIndex(VarName), SegmentIndex(SegName), TimeIndex)
    End Get
    Set(ByVal value As Single)
      Me.Conc(VarIndex(VarName), SegmentIndex(SegName), TimeIndex) = value
    End Set
  End Property
  Default Public ReadOnly Property Conc(ByVal VarName As String, ByVal DateTime As Date) As Single()
    Get
      Return Me.Conc(VarIndex(VarName), DateTime)
    End Get
  End Property
  Default Public ReadOnly Property Conc(ByVal VarIndex As Integer, ByVal DateTime As Date) As Single()
    Get
      ' TimeIndex clamps to the first or last time, so dates out of range return the nearest end
      ' grid.
      Dim tIndex As Integer = Me.TimeIndex(DateTime)
      CheckIndices(VarIndex, , tIndex)
      With _Header
        Dim values(.NumSegments - 1) As Single
        If tIndex >= 0 And tIndex <= .NumTimes - 1 Then
          For i As Integer = 0 To .NumSegments - 1
            values(i) = Me.Conc(VarIndex, i, tIndex)
          Next i
        End If
        Return values
      End With
    End Get
  End Property


    'provided here so that we can solve for the significant files where out of bounds error exceptions were raised with no explanation
    Private Sub CheckIndices(Optional ByVal VarIndex As Integer = Integer.MinValue, Optional ByVal SegIndex As Integer = Integer.MinValue, Optional ByVal TimeIndex As Integer = Integer.MinValue)
      ' Integer.MinValue marks an index that was not supplied, so it is never range-checked.
      If BypassBoundsChecking Then Exit Sub
      With _Header
        If (VarIndex <> Integer.MinValue AndAlso (VarIndex < 0 OrElse VarIndex > .NumVars - 1)) _
          OrElse (SegIndex <> Integer.MinValue AndAlso (SegIndex < 0 OrElse SegIndex > .NumSegments - 1)) _
          OrElse (TimeIndex <> Integer.MinValue AndAlso (TimeIndex < 0 OrElse TimeIndex > .NumTimes - 1)) Then
          Throw New ApplicationException("Out of bounds exception: invalid indices were used when trying to retrieve concentration; the data file is most likely corrupted or empty.")
        End If
      End With
    End Sub
  Default Public Property Conc(ByVal VarIndex As Integer, ByVal SegIndex As Integer, ByVal TimeIndex As Integer) As Single
    Get
      If BypassBoundsChecking = False Then CheckIndices(VarIndex, SegIndex, TimeIndex)
      ' _Conc is indexed (time, segment, variable), the same order as the grid on disk; that is
      ' what lets Buffer.BlockCopy move the grid in one copy. The disk offset follows the same
      ' order. With 3 segments and 2 variables, t=2, seg=1, var=1 sits ((2*3+1)*2+1)*4 = 60 bytes
      ' past locConc.
      If _InRam AndAlso (_Conc IsNot Nothing OrElse ReadConcs()) Then
        Return _Conc(TimeIndex, SegIndex, VarIndex)
      Else
        'use disk-based access
        Dim loc As Long = locConc + ((((CLng(TimeIndex) * _Header.NumSegments) + SegIndex) * _Header.NumVars) + VarIndex) * ConcSize
        If Not IsFileOpen Then Reopen()
        _File.Seek(loc, SeekOrigin.Begin)
        Return _BR.ReadSingle()
      End If
    End Get
    Set(ByVal value As Single)
      ' In RAM mode min/max are recomputed at Close. The disk path keeps them running and extends
      ' NumTimes to the highest index written; the times after the grid are placed only once Close
      ' recomputes the locations.
      If _InRam AndAlso RedimConcs() Then
        CheckIndices(VarIndex, SegIndex, TimeIndex)
        _Conc(TimeIndex, SegIndex, VarIndex) = value
      Else
        'if explicitly setting values, then user wouldn't reflect the correct number of times; so fail gracefully!
        CheckIndices(VarIndex, SegIndex)
        Dim loc As Long = locConc + ((((CLng(TimeIndex) * _Header.NumSegments) + SegIndex) * _Header.NumVars) + VarIndex) * ConcSize
        _File.Seek(loc, SeekOrigin.Begin)
        _BW.Write(value)
        RecalcMinMax(VarIndex, SegIndex, value)
        If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
      End If
    End Set
  End Property
  Default Public Property Conc(ByVal SegName As String, ByVal TimeIndex As Integer) As Single()
    Get
      Return Me.Conc(SegmentIndex(SegName), TimeIndex)
    End Get
    Set(ByVal value As Single())
      Me.Conc(SegmentIndex(SegName), TimeIndex) = value
    End Set
  End Property
  ''' <summary>
  ''' Both arguments are strings, and the segment name comes first here.
  ''' </summary>
  Default Public ReadOnly Property Conc(ByVal SegName As String, ByVal VarName As String) As Single()
    'return time series for the specified variable at specified segment
    Get
      With _Header
        Dim segIndex As Integer = Me.SegmentIndex(SegName), varIndex As Integer = Me.VarIndex(VarName)
        Dim values(.NumTimes - 1) As Single
        For i As Integer = 0 To .NumTimes - 1
          values(i) = Me.Conc(varIndex, segIndex, i)
        Next i
        Return values
      End With
    End Get
  End Property
  Default Public Property Conc(ByVal SegIndex As Integer, ByVal TimeIndex As Integer) As Single()
    Get
      With _Header
        CheckIndices(SegIndex:=SegIndex, TimeIndex:=TimeIndex)
        Dim values(.NumVars - 1) As Single
        If _InRam AndAlso ReadConcs() Then
          For i As Integer = 0 To .NumVars - 1
            values(i) = _Conc(TimeIndex, SegIndex, i)
          Next i
          Return values
        Else
          ' Variables are innermost on disk, so all variables for one time and segment form
          ' NumVars * 4 contiguous bytes.
          _File.Seek(locConc + (((CLng(TimeIndex) * .NumSegments) + SegIndex) * .NumVars * ConcSize), SeekOrigin.Begin)
          'load data into memory (into a byte array for performance)
          Dim buf() As Byte = Nothing
          buf = New Byte((.NumVars * ConcSize) - 1) {}
          _BR.Read(buf, 0, buf.Length)
          Buffer.BlockCopy(buf, 0, values, 0, buf.Length)
          Return values
        End If
      End With
    End Get
    Set(ByVal value As Single())
      If _InRam AndAlso RedimConcs() Then
        'get all variables for this given segment
        CheckIndices(SegIndex:=SegIndex, TimeIndex:=TimeIndex)
            For i As Integer = 0 To _Header.NumVars - 1
                _Conc(TimeIndex, SegIndex, i) = value(i)
            Next i
      Else
            'if explicitly setting values, then user wouldn't reflect the correct number of times; so fail gracefully!
            CheckIndices(SegIndex:=SegIndex)
            _File.Seek(locConc + (((CLng(TimeIndex) * _Header.NumSegments) + SegIndex) * _Header.NumVars * ConcSize), SeekOrigin.Begin)
            Dim buf(_Header.NumVars * ConcSize - 1) As Byte
            Buffer.BlockCopy(value, 0, buf, 0, _Header.NumVars * ConcSize)
            _BW.Write(buf)
            For i As Integer = 0 To _Header.NumVars - 1
                RecalcMinMax(i, SegIndex, value(i))
            Next
            If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
      End If
    End Set
    End Property
    ''' <summary>
    ''' gdConc and both buf arrays are Static and allocated only on the first call. Every call
    ''' returns the same gdConc, overwritten in place, so callers must copy it before the next call.
    ''' Without ForceSeek, a time index above 0 relies on the stream still sitting at the end of the
    ''' previous grid. Any other seek between calls, such as a single-value read or ReadTimes,
    ''' shifts which grid is read or written.
    ''' </summary>
    Default Public Property Conc(ByVal TimeIndex As Integer, Optional ForceSeek As Boolean = False) As Single(,)
        'provide a means to set every variable and every segment across a given time index and grid...
        'e.g., for setting data in a timely fashion
        Get
            'read all data for this time index / grid...
      With _Header
        CheckIndices(TimeIndex:=TimeIndex)
        Static gdConc(,) As Single
        If gdConc Is Nothing Then gdConc = New Single(.NumSegments - 1, .NumVars - 1) {}
        If _InRam AndAlso ReadConcs() Then

          'data is in RAM...
          For i As Integer = 0 To .NumVars - 1
            For j As Integer = 0 To .NumSegments - 1
              gdConc(j, i) = _Conc(TimeIndex, j, i)
            Next j
          Next i
          Return gdConc
        Else

          'data is not in RAM...
          'if at beginning of grid, seek to start of grid; otherwise, don't bother...
          If TimeIndex = 0 OrElse ForceSeek Then Me._File.Seek(locConc + (CLng(TimeIndex) * .NumSegments * .NumVars) * ConcSize, SeekOrigin.Begin)
          'load data into memory (into a byte array for performance)
          Static buf() As Byte
          Try
            If buf Is Nothing Then buf = New Byte((.NumVars * .NumSegments * ConcSize) - 1) {}
            _BR.Read(buf, 0, buf.Length)
            Buffer.BlockCopy(buf, 0, gdConc, 0, buf.Length)
          Catch e As OutOfMemoryException
            Throw New OutOfMemoryException(MemoryError, e)
          End Try
          Return gdConc
        End If
      End With
    End Get
    Set(ByVal value As Single(,))
      With _Header
        If _InRam AndAlso RedimConcs() Then

          'get all variables/segments for the given time index
          CheckIndices(, , TimeIndex)
          Dim i As Integer, j As Integer
          For i = 0 To .NumVars - 1
            For j = 0 To .NumSegments - 1
              ' value is indexed (segment, variable), matching the disk order the BlockCopy in the
              ' other branch relies on.
              _Conc(TimeIndex, j, i) = value(j, i)
            Next j
          Next i

        Else

          'if at beginning of grid, seek to it; otherwise, don't bother...
          If TimeIndex = 0 OrElse ForceSeek Then Me._File.Seek(locConc + (CLng(TimeIndex) * .NumSegments * .NumVars) * ConcSize, SeekOrigin.Begin)

          'make a copy of concentrations in a byte array in order to write to disk
            'For performance reasons:
            Static buf() As Byte
            Try
                If buf Is Nothing Then buf = New Byte((.NumVars * .NumSegments * ConcSize) - 1) {}
                Buffer.BlockCopy(value, 0, buf, 0, buf.Length)
                _BW.Write(buf, 0, buf.Length)
            Catch e As OutOfMemoryException
                'Technically, we don't need to revert - since we are not storing anything into RAM during this operation...
                Throw New OutOfMemoryException(MemoryError, e)
            End Try

          'update the min/max records & NumTimes; note that we are NOT updating the min/max records from the file
          'but other programs are. So if in an "update" mode, the min/max records will be invalid until the end.
          For i As Integer = 0 To .NumSegments - 1
            For j As Integer = 0 To .NumVars - 1
              RecalcMinMax(j, i, value(i, j))
              If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
            Next j
          Next i
        End If
      End With
    End Set
    End Property 'optimized to ensure that all variables and all grids are written in one pass
  Public Property EndTime() As Date
    Get
      Return GetDate(_Header.EndTime)
    End Get
    Set(ByVal value As Date)
      _Header.EndTime = GetDouble(value)
    End Set
  End Property
  Public Property NumSegments() As Integer
    Get
      Return _Header.NumSegments
    End Get
    Set(ByVal value As Integer)
      _Header.NumSegments = value
      ' Existing names and in-RAM concentrations are discarded, and min/max are reset.
      ReDim _SegmentNames(value - 1)
      If _InRam Then
        Me._Conc = New Single(_Header.NumTimes - 1, _Header.NumSegments - 1, _Header.NumVars - 1) {}
      End If
      ComputeLocs()
      ResetMinMax()
    End Set
  End Property
  Public Property NumTimes() As Integer
    Get
      Return _Header.NumTimes
    End Get
    Set(ByVal value As Integer)
      _Header.NumTimes = value
      ' Existing times are discarded.
      ReDim _Times(value - 1)
      ComputeLocs()
    End Set
  End Property
  Public Property NumVars() As Integer
    Get
      Return _Header.NumVars
    End Get
    Set(ByVal value As Integer)
      _Header.NumVars = value
      ReDim _VarNames(value - 1), _VarUnits(value - 1)
      ComputeLocs()
      ResetMinMax()
    End Set
  End Property
  Public Property SegmentName(ByVal SegIndex As Integer) As String
    Get
      Return _SegmentNames(SegIndex)
    End Get
    Set(ByVal Value As String)
      _SegmentNames(SegIndex) = Left(Value, SegNameSize)
    End Set
  End Property
  Public ReadOnly Property SegmentNames() As String()
    Get
      Return _SegmentNames
    End Get
  End Property
  Public Function SegmentIndex(ByVal SegmentName As String) As Integer
    ' Exact, case-sensitive match on the first occurrence; returns -1 when absent, which
    ' CheckIndices rejects unless bypassed.
    Return Array.IndexOf(_SegmentNames, SegmentName)
  End Function
  Public Property StartTime() As Date
    Get
      Return GetDate(_Header.StartTime)
    End Get
    Set(ByVal value As Date)
      _Header.StartTime = GetDouble(value)
    End Set
  End Property
  Public Property VarName(ByVal VarIndex As Integer) As String
    Get
      Return _VarNames(VarIndex)
    End Get
    Set(ByVal Value As String)
      _VarNames(VarIndex) = Left(Value, VarNameSize)
    End Set
  End Property
  Public Property VarUnits(ByVal VarIndex As Integer) As String
    Get
      Return _VarUnits(VarIndex)
    End Get
    Set(ByVal Value As String)
      _VarUnits(VarIndex) = Left(Value, VarUnitSize)
    End Set
  End Property
  Public Function VarIndex(ByVal VarName As String) As Integer
    Return Array.IndexOf(_VarNames, VarName)
  End Function
  Public Property Time(ByVal TimeIndex As Integer) As Date
    Get
      If _Times Is Nothing Then ReadTimes()
      ' An out-of-range index returns 1 January 1901 instead of throwing.
      If TimeIndex < 0 Or TimeIndex > _Header.NumTimes - 1 Then Return "1/1/1901"
      Return GetDate(_Times(TimeIndex))
    End Get
    Set(ByVal Value As Date)
      'redim if necessary
      If TimeIndex > UBound(_Times) Then ReDim Preserve _Times(UBound(_Times) + 500)
      'increment number of times (added)
      If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
      ' Capacity grows by one step of 500 per call, so times are expected in index order. NumTimes
      ' follows the highest index set plus one.
      _Times(TimeIndex) = GetDouble(Value)
    End Set
  End Property
  Public Property Times() As Date()
    Get
      If _Times Is Nothing Then ReadTimes()
      With _Header
        Dim dates(.NumTimes - 1) As Date
        For i As Integer = 0 To .NumTimes - 1
          dates(i) = GetDate(_Times(i))
        Next i
        Return dates
      End With
    End Get
    Set(ByVal value As Date())
      With _Header
        ReDim _Times(value.Length - 1)
        For i As Integer = 0 To value.Length - 1
          _Times(i) = GetDouble(value(i))
        Next i
        .NumTimes = value.Length
        ComputeLocs()
      End With
    End Set
  End Property
  ''' <summary>
  ''' Needs _Times sorted ascending; only the first NumTimes entries are searched. Dates before the
  ''' first time or after the last are clamped to the ends. Otherwise the nearest time wins and a
  ''' tie goes to the later one. For times 0, 1, 2 a query of 1.5 returns 2, and a query of 1.4
  ''' returns 1.
  ''' </summary>
  Public Function TimeIndex(ByVal DateTime As Date) As Integer
    'purpose: get the time index for a given date and time; if the date/time provided is between two records,
    ' then show the time index of the nearest time
    If _Times Is Nothing Then ReadTimes()
    Dim modelTime As Double = GetDouble(DateTime)
    With _Header
      If modelTime < _Times(0) Then
        Return 0
      ElseIf modelTime > _Times(.NumTimes - 1) Then
        Return .NumTimes - 1
      Else
        Dim loc As Integer = Array.BinarySearch(_Times, 0, .NumTimes, modelTime)
        If loc < 0 Then
          '      The index of the specified value in the specified array, if value is found.
          '      If value is not found and value is less than one or more elements in array,
          '      a negative number which is the bitwise complement of the index of the first
          '      element that is larger than value.

          '      If value is not found and value is greater than any of the elements in array,
          '      a negative number which is the bitwise complement of (the index of the last
          '      element plus 1).

          'shift to positive and prepare to assess nearest time record in array
          loc = loc Xor -1
        End If

        If loc > .NumTimes - 1 Then
          'value is after last record
          Return .NumTimes - 1
        ElseIf loc > 0 AndAlso Math.Abs(_Times(loc - 1) - modelTime) < Math.Abs(_Times(loc) - modelTime) Then
          'if next lowest record in list is closer than it
          Return loc - 1
        Else
          'return the location of the nearest time
          Return loc
        End If
      End If
    End With
  End Function
  Public Property VarMin(ByVal VarName As String) As Single
    Get
      Return Me.VarMin(VarIndex(VarName))
    End Get
    Set(ByVal Value As Single)
      Me.VarMin(VarIndex(VarName)) = Value
    End Set
  End Property
  Public Property VarMax(ByVal VarName As String) As Single
    Get
      Return Me.VarMax(VarIndex(VarName))
    End Get
    Set(ByVal Value As Single)
      Me.VarMax(VarIndex(VarName)) = Value
    End Set
  End Property
  Public Property VarSegMin(ByVal VarName As String, ByVal SegName As String) As Single
    Get
      Return Me.VarSegMin(VarIndex(VarName), SegmentIndex(SegName))
    End Get
    Set(ByVal Value As Single)
      Me.VarSegMin(VarIndex(VarName), SegmentIndex(SegName)) = Value
    End Set
  End Property
  Public Property VarSegMax(ByVal VarName As String, ByVal SegName As String) As Single
    Get
      Return Me.VarSegMax(VarIndex(VarName), SegmentIndex(SegName))
    End Get
    Set(ByVal Value As Single)
      Me.VarSegMax(VarIndex(VarName), SegmentIndex(SegName)) = Value
    End Set
  End Property
  Public Property VarMax(ByVal VarIndex As Integer) As Single
    Get
      Return _MaxOverVars(VarIndex)
    End Get
    Set(ByVal Value As Single)
      _MaxOverVars(VarIndex) = Value
    End Set
  End Property
  Public Property VarMin(ByVal VarIndex As Integer) As Single
    Get
      Return _MinOverVars(VarIndex)
    End Get
    Set(ByVal Value As Single)
      _MinOverVars(VarIndex) = Value
    End Set
  End Property
  Public Property VarSegMax(ByVal VarIndex As Integer, ByVal SegIndex As Integer) As Single
    Get
      Return _MaxOverVarSegs(VarIndex, SegIndex)
    End Get
    Set(ByVal Value As Single)
      _MaxOverVarSegs(VarIndex, SegIndex) = Value
    End Set
  End Property
  Public Property VarSegMin(ByVal VarIndex As Integer, ByVal SegIndex As Integer) As Single
    Get
      Return _MinOverVarSegs(VarIndex, SegIndex)
    End Get
    Set(ByVal Value As Single)
      _MinOverVarSegs(VarIndex, SegIndex) = Value
    End Set
  End Property
  Public Property InRam() As Boolean
    Get
      Return _InRam
    End Get
    Set(ByVal value As Boolean)
      _InRam = value
    End Set
  End Property

  ''' <summary>
  ''' For example, 10:00:00.600 becomes 10:00:01, and 10:00:00.400 becomes 10:00:00.
  ''' </summary>
  Private Function RoundDateTime(Original As Date) As Date
    'only deal with second accuracy; OA doesn't deal with sub second time intervals
    If Original.Millisecond >= 500 Then
      Original = Original.AddSeconds(1)
    End If
    Return New Date(Original.Year, Original.Month, Original.Day, Original.Hour, Original.Minute, Original.Second)
  End Function
    'optimized format
  Private OptPercentComplete As Integer
  Private WithEvents OptTimer As Timer
    ''' <summary>
    ''' Rewrites the grid as one contiguous time series per variable and segment at locOptimized, so
    ''' DataOverTime can fetch a series with one seek. It reads the grid from disk and writes
    ''' through _BW; an opened file is first reopened for writing. A created instance needs its
    ''' grid already on disk; in RAM mode the grid reaches the disk only in Close.
    ''' </summary>
    Public Sub Optimize()

        If Not _CreateFile Then
            _File.Close()
            Try
                _File = New FileStream(_FileName, FileMode.Open, FileAccess.ReadWrite, FileShare.Read, BufferSize_Large, FileOptions.RandomAccess)
            Catch
                'another program has it open: it stays open for reading
                IsFileOpen = False : Reopen() : Throw
            End Try
            _BR = New BinaryReader(_File, System.Text.Encoding.ASCII)
            _BW = New BinaryWriter(_File, System.Text.Encoding.ASCII)
        End If

        Dim gridSize_Bytes As Long

        'pessimistic; do not assume data is already sorted...
        'try to allocate as close as possible to the available RAM
        gridSize_Bytes = CLng(_Header.NumTimes) * _Header.NumSegments * _Header.NumVars * ConcSize
        ' Memory is capped at the smaller of free physical memory and 2e9 bytes. The chunk count
        ' is grid bytes over that cap plus one, then doubled, and CInt rounds half to even. For a
        ' 3e9-byte grid: CInt(2.5) = 2, doubled to 4 chunks. With 1000 times each chunk holds
        ' CInt(1000 / 4 + 1) = 251 times, and the last chunk only 247.
        Dim maxRAM As ULong = CULng(Math.Min(My.Computer.Info.AvailablePhysicalMemory, 2000000000.0))
        maxRAM = CULng(Math.Min(maxRAM, 2000000000.0)) 'cap it at 2GB max (not all OSs will support it)

        'need number of times per operation:
        Dim numOpsRequired As Integer = CInt(gridSize_Bytes / CDbl(maxRAM) + 1)
        numOpsRequired *= 2 'ensure that the segment buffer (used several times below) is smaller than the RAM we're allowing
        'pessimistic:
        Dim numTimesThisOp As Long = CInt(_Header.NumTimes / numOpsRequired + 1)
        'reality:
        Dim allGridSize_Bytes As Long = numTimesThisOp * _Header.NumSegments * _Header.NumVars * ConcSize


        'test time to read concs this way:
        Dim readTimer As New Stopwatch
        readTimer.Start()
        Dim segmentReadTimer As Stopwatch
        segmentReadTimer = New Stopwatch
        segmentReadTimer.Start()
        Dim segMemoryTimer As Stopwatch = New Stopwatch
        segMemoryTimer.Start()

        Dim allConc(0 To numTimesThisOp - 1, 0 To _Header.NumSegments - 1, 0 To _Header.NumVars - 1) As Single
        Dim buf(allConc.Length * ConcSize) As Byte
        Dim segmentConcs(0 To numTimesThisOp - 1) As Single
        Dim opCurrent As Integer = 0
        Dim opMax As Integer = numOpsRequired * _Header.NumVars

        OptTimer = New Timer
        OptTimer.Interval = 100
        '______________________________________________________________
        For op As Integer = 0 To numOpsRequired - 1
            RaiseEvent Progress("Optimizing file...", CInt(op * 100 / numOpsRequired))
            Application.DoEvents()
            segMemoryTimer.Restart()
            _File.Seek(locConc + (op * numTimesThisOp * _Header.NumSegments * _Header.NumVars * ConcSize), SeekOrigin.Begin)
            ' On the last chunk both the byte count and the time count shrink to what remains of
            ' the grid.
            Dim bytesToRead As Long = Math.Min(allGridSize_Bytes, gridSize_Bytes - (op * allGridSize_Bytes))
            Dim numTimesToRead As Integer = CInt(Math.Min(numTimesThisOp, _Header.NumTimes - (op * numTimesThisOp)))
            ' segmentBuf is sized to this chunk's times, so only the valid prefix of segmentConcs
            ' is written. Values left over from the previous chunk are never copied out.
            Dim segmentBuf(0 To numTimesToRead * ConcSize - 1) As Byte
            _BR.Read(buf, 0, CInt(bytesToRead))
            Buffer.BlockCopy(buf, 0, allConc, 0, CInt(bytesToRead))

            For varIndex As Integer = 0 To _Header.NumVars - 1
                RaiseEvent Progress("Optimizing...", CInt(opCurrent * 100 / Math.Max(opMax, 1)))
                opCurrent += 1

                For segIndex As Integer = 0 To _Header.NumSegments - 1
                    'place this into memory ... always limited to read no more than .numTimes

                    For tIndex As Integer = 0 To CInt(numTimesThisOp - 1)
                        segmentConcs(tIndex) = allConc(tIndex, segIndex, varIndex)
                    Next

                    'optimal write: whole record directly into BMD
                    Buffer.BlockCopy(segmentConcs, 0, segmentBuf, 0, segmentBuf.Length)
                    ' The chunk offset places these times at their position inside the segment's
                    ' series.
                    _File.Seek(locOptimized(segIndex, varIndex) + (op * numTimesThisOp * ConcSize), SeekOrigin.Begin)
                    _BW.Write(segmentBuf, 0, segmentBuf.Length)
                Next segIndex
            Next varIndex
            Application.DoEvents()
        Next op
        OptTimer.Stop()
        RaiseEvent Progress("Optimizing...", 100)
        ' The flag is only persisted because WriteHeader rewrites the whole header at offset 0,
        ' together with the variable names.
        _Header.IsOptimized = True
        WriteHeader()

    End Sub
    Private Sub OptTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptTimer.Tick
        RaiseEvent Progress("Optimizing...", OptPercentComplete)
        Application.DoEvents()
    End Sub
    Public Function DataOverTime(ByVal SegIndex As Integer, ByVal VarIndex As Integer) As Single()
        With _Header
            'purpose: return a given variable in a given cell over all time (probably as a plot)
            Dim data(.NumTimes - 1) As Single
            If IsOptimized() Then
                'read directly from disk
                'load data into memory (into a byte array for performance)
                Dim buf(data.Length * ConcSize - 1) As Byte
                ' One seek and one read return the whole series from the optimized block.
                _File.Seek(locOptimized(SegIndex, VarIndex), SeekOrigin.Begin)
                _BR.Read(buf, 0, buf.Length)
                Buffer.BlockCopy(buf, 0, data, 0, buf.Length)
            Else
                'read with the normal method
                For i As Integer = 0 To .NumTimes - 1
                    data(i) = Me.Conc(VarIndex, SegIndex, i)
                    RaiseEvent Progress("Retrieving time series...", CInt(i * 100 / .NumTimes))
                Next i
            End If
            Return data
        End With
    End Function
  Public Function GetSegmentTable() As DataTable
    'purpose: give a list of segments
    Dim dt As New DataTable
    dt.Columns.Add("Name", GetType(String))
    For i = 0 To Me.NumSegments - 1
      'currently sorted by order of appearance in BMD
      dt.Rows.Add(Me.SegmentName(i))
    Next
    Return dt
  End Function
  Public Function GetVariableTable() As DataTable
    'purpose: give a list of variables
    Dim dt As New DataTable
    dt.Columns.Add("Name", GetType(String))
    dt.Columns.Add("Units", GetType(String))
    For i = 0 To Me.NumVars - 1
      'currently sorted by order of appearance in BMD
      dt.Rows.Add(Me.VarName(i), Me.VarUnits(i))
    Next
    Return dt
  End Function

#Region "IDisposable Support"
  Private disposedValue As Boolean ' To detect redundant calls

  ' IDisposable
  Protected Overridable Sub Dispose(disposing As Boolean)
    ' Close is not called here, so a created file gets its header, times, min/max and names only
    ' if Close ran first.
    If Not Me.disposedValue Then
      If disposing Then
        'dispose managed state (managed objects)
        If _BR IsNot Nothing Then
          _BR.Dispose()
          _BR = Nothing
        End If
        If _BW IsNot Nothing Then
          _BW.Dispose()
          _BW = Nothing
        End If
        If _File IsNot Nothing Then
          _File.Dispose()
          _File = Nothing
        End If
        _Header = Nothing
        _VarNames = Nothing
        _VarUnits = Nothing
        _Conc = Nothing
        _Times = Nothing
        _MinOverVars = Nothing
        _MaxOverVars = Nothing
        _MinOverVarSegs = Nothing
        _MaxOverVarSegs = Nothing
        _SegmentNames = Nothing
      End If
    End If
    Me.disposedValue = True
  End Sub

  ' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region

End Class
