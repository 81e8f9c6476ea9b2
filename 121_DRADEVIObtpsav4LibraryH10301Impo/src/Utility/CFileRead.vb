' Loads a UTF-8 delimited text file and turns the rows the caller picks into pairs of user ID and
' prox code. ParseLine reads every line into one CRLF-joined buffer and sizes the per-row export
' flags. ParseColumn hands that buffer, the delimiter set and the quote character to Csv.ToArray,
' with m_ParsedData as the target, and then resets the three export column indexes to -1. The
' caller then sets ExportColumn, flags rows in ExportRow and calls GetExportData. HeaderRowNumber
' can unflag the leading header rows. GetExportData converts each flagged row through the
' card-format class chosen by the card type.
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports System.IO

Namespace Utility
''' <summary>This utility class is used to read target file</summary>
Public Class CFileRead

    ''' <summary>Target file full path</summary>
    Private m_FileName As String
    ''' <summary>
    ''' Holds the whole file text with each line ended by CRLF. Only ParseLine builds it and only
    ''' ParseColumn reads it, so ParseColumn fails while this is still Nothing.
    ''' </summary>
    Private m_ParsedLine As StringBuilder
    ''' <summary>
    ''' GetExportData reads this grid as (column, row).
    ''' </summary>
    Private m_ParsedData As String(,)
    ''' <summary>If include header set true</summary>
    Private m_ContainsHeader As Boolean = False
    ''' <summary>Header row number</summary>
    Private m_HeaderRowNumber As Integer = 0
    ''' <summary>Delimitet char</summary>
    Private m_DelimitChar As System.Collections.Specialized.StringCollection
    Private m_QuoteChar As Char = Chr(34) ' default value is double quote("") ,1.1.0 added
    ''' <summary>
    ''' Holds three column indexes into ParsedData. Index 0 is the user ID column, and indexes 1 and
    ''' 2 are the fac and cn columns. For H10302 only index 1 is read, and it holds cn. ParseColumn
    ''' writes all three indexes, so any array assigned here needs at least three elements.
    ''' </summary>
    Private m_ExportColumn(2) As Integer  '1.1.0 added
    ''' <summary>
    ''' Holds one flag per row, and a True flag means the row is exported. It stays Nothing until
    ''' ParseLine runs, so GetExportRowCount, GetExportData and the HeaderRowNumber setter all need
    ''' ParseLine first.
    ''' </summary>
    Private m_ExportRow() As Boolean      '1.1.0 added

    ''' <summary>Constructor </summary>
    Public Sub New(ByVal _FileName As String)
        ' Comma, semicolon and tab are the default delimiters. ClearDelimitChar followed by
        ' AddDelimiterChar replaces them.
        m_FileName = _FileName
        m_DelimitChar = New System.Collections.Specialized.StringCollection()
        m_DelimitChar.Add(",")
        m_DelimitChar.Add(";")
        m_DelimitChar.Add(System.Convert.ToChar(vbTab))
    End Sub
    '1.1.0 added
    Public Property QuoteChar() As Char
        Get
            Return m_QuoteChar
        End Get
        Set(ByVal value As Char)
            m_QuoteChar = value
        End Set
    End Property

    '1.1.0 added
    Public Property ExportColumn() As Integer()
        Get
            Return m_ExportColumn
        End Get
        Set(ByVal value As Integer())
            m_ExportColumn = value
        End Set
    End Property
    '1.1.0 added
    Public Property ExportRow() As Boolean()
        Get
            Return m_ExportRow
        End Get
        Set(ByVal value As Boolean())
            ' GetExportData walks the full length of this array, so its length decides which row
            ' indexes are read from ParsedData.
            m_ExportRow = value
        End Set
    End Property
    Public Property ContainsHeader() As Boolean
        Get
            Return m_ContainsHeader
        End Get
        Set(ByVal value As Boolean)
            m_ContainsHeader = value
        End Set
    End Property

    Public Property HeaderRowNumber() As Integer
        Get
            Return m_HeaderRowNumber
        End Get
        Set(ByVal value As Integer)
            m_HeaderRowNumber = value
            ' Clears the first HeaderRowNumber flags, so a value of 2 unflags rows 0 and 1.
            ' Setting a smaller value later does not flag those rows again.
            For i As Integer = 1 To m_HeaderRowNumber
                m_ExportRow(i - 1) = False
            Next
        End Set
    End Property

    ''' <summary>Parsed data</summary>
    Public ReadOnly Property ParsedData() As String(,)
        Get
            Return m_ParsedData
        End Get
    End Property

    ''' <summary>Add target delimitchar</summary>
    Public Sub AddDelimiterChar(ByVal target As Char)
        Dim compareChar As Char = Convert.ToChar(target)
        Dim temp As Char
        ' Duplicates are ignored: each stored entry is converted to a Char and compared with
        ' target before anything is added.
        Dim enumerator As System.Collections.Specialized.StringEnumerator = m_DelimitChar.GetEnumerator
        While enumerator.MoveNext
            temp = CType(enumerator.Current, Char)
            If temp.Equals(compareChar) Then
                Return
            End If
        End While
        ' The collection holds strings, so the character is stored as a one-character string.
        m_DelimitChar.Add(compareChar)
    End Sub

    ''' <summary>Clear all delimitchar</summary>
    Public Sub ClearDelimitChar()
        m_DelimitChar.Clear()
    End Sub

    ''' <summary>Delete one delimitchar</summary>
    Public Sub DeleteDelimiterChar(ByVal target As Char)
        Dim compareChar As Char = Convert.ToChar(target)
        Dim copyIndex As Integer = -1
        Dim count As Integer
        ' At most one entry is removed, namely the first one that compares equal.
        For count = 0 To m_DelimitChar.Count - 1

            If m_DelimitChar.Item(count).Equals(compareChar) Then
                copyIndex = count
                Exit For
            End If
        Next

        If copyIndex > -1 Then
            m_DelimitChar.RemoveAt(copyIndex)
        End If
    End Sub

    ''' <summary>Parse target file to one line data</summary>
    Public Sub ParseLine()

        Dim stream As StreamReader = Nothing
        Dim str As String
        '1.1.0 added
        Dim rowNum As Integer
        Dim j As Integer

        ' Read errors are passed to the caller. On failure the buffer may be partial and the row flags keep
        ' their previous size.
        Try
            'CH11003
            stream = New StreamReader(m_FileName, Encoding.UTF8)

            ' Each call starts a new buffer, so calling ParseLine again rereads the file instead
            ' of appending to the old text.
            m_ParsedLine = New StringBuilder()
            str = stream.ReadLine
            '1.1.0
            rowNum = 0

            While Not str Is Nothing
                ' ReadLine strips the line ending, so every line is ended with CRLF here whatever
                ' the file used. rowNum finishes as the number of lines read.
                m_ParsedLine.Append(str)
                m_ParsedLine.Append(vbCrLf)
                str = stream.ReadLine
                rowNum = rowNum + 1
            End While
            '1.1.0 added
            ReDim m_ExportRow(rowNum)
            ' The ReDim upper bound is rowNum, so the array holds rowNum + 1 flags: a 3-line file
            ' gives flags 0 to 3. All of them start False, so no row is exported until the caller
            ' flags it.
            For j = 0 To rowNum
                m_ExportRow(j) = False
            Next
        Catch ex As Exception
            Throw
        Finally
            ' Errors from Close are swallowed so that they never replace a read exception that is
            ' already propagating.
            If Not stream Is Nothing Then
                Try
                    stream.Close()
                Catch ex As Exception
                End Try
            End If
            stream = Nothing
        End Try

    End Sub

    ''' <summary>Parse line data to column</summary>
    Public Sub ParseColumn()

        ' Delimiter returns a copy of the current set, so delimiter changes made later do not
        ' affect this parse.
        Dim delChar As Char() = Delimiter
        'CH11003
        Csv.ToArray(m_ParsedLine.ToString, delChar, m_QuoteChar, m_ParsedData)
        ' The column choices are reset after every parse, so ExportColumn must be set again before
        ' GetExportData.
        m_ExportColumn(0) = -1
        m_ExportColumn(1) = -1
        m_ExportColumn(2) = -1

    End Sub

    ''' <summary>Set candicate delimit char array </summary>
    Public ReadOnly Property Delimiter() As Char()
        Get
            Dim _Delimite() As Char
            ' With no delimiters the upper bound is -1, and an empty array is returned.
            ReDim _Delimite(m_DelimitChar.Count - 1)
            Dim count As Integer
            For count = 0 To m_DelimitChar.Count - 1
                _Delimite(count) = System.Convert.ToChar(m_DelimitChar.Item(count))
            Next count
            Return _Delimite
        End Get
    End Property

    ''' <summary>Get user ID and prox data of the export rows</summary>
    Public Function GetExportData( Optional ByVal cardtype As CConst.HIDCardTypes = CConst.HIDCardTypes.ECardType_H10301) As String(,)
        Dim exportrowcnt As Integer = GetExportRowCount()
        ' Returns Nothing, not an empty array, when no row is flagged.
        If exportrowcnt = 0 Then
            Return Nothing
        End If

        ' The result is 2 by n: index 0 holds the user IDs and index 1 the prox codes, with the
        ' flagged rows in file order.
        Dim _Export(1, exportrowcnt - 1) As String
        Dim _ExportUserID As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection()
        Dim _ExportHid As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection()
        Dim rowcount As Integer
        ' The first pass collects values for the flagged rows. The second pass copies them into
        ' the array whose size was counted beforehand.
        For rowcount = 0 To m_ExportRow.Length - 1
            If m_ExportRow(rowcount) = True Then
                _ExportUserID.Add(ParsedData(m_ExportColumn(0), rowcount))
                ' H10302 only has one param (cn),
                ' the other formats have fac and cn
                If cardtype <> CConst.HIDCardTypes.ECardType_H10302 Then
                    _ExportHid.Add(getProxData(ParsedData(m_ExportColumn(1), rowcount), ParsedData(m_ExportColumn(2), rowcount), cardtype))
                Else
                    ' Column 1 holds cn here, and getProxData ignores the "0" passed as fac for
                    ' H10302.
                    _ExportHid.Add(getProxData("0", ParsedData(m_ExportColumn(1), rowcount), cardtype))
                End If
            End If
        Next

        For rowcount = 0 To exportrowcnt - 1
            _Export(0, rowcount) = _ExportUserID.Item(rowcount)
            _Export(1, rowcount) = _ExportHid.Item(rowcount)
        Next rowcount

        Return _Export
    End Function

    ''' <summary>
    ''' Text is converted with Convert.ToInt32, or Convert.ToUInt64 for H10302, so non-numeric text
    ''' throws a FormatException out of GetExportData.
    ''' </summary>
    Private Shared Function getProxData(ByVal fac As String, ByVal cn As String, Optional ByVal cardtype As CConst.HIDCardTypes = CConst.HIDCardTypes.ECardType_H10301) As String
        Dim result As String = ""
        If cardtype = CConst.HIDCardTypes.ECardType_H10301 Then
            result = CH10301Format.ConvertToProx(Convert.ToInt32(fac), Convert.ToInt32(cn))
        ElseIf cardtype = CConst.HIDCardTypes.ECardType_H10302 Then
            result = CH10302Format.ConvertToProx(Convert.ToUInt64(cn))
        ElseIf cardtype = CConst.HIDCardTypes.ECardType_H10304 Then
            result = CH10304Format.ConvertToProx(Convert.ToInt32(fac), Convert.ToInt32(cn))
        End If
        ' Right-pads the code with F to 32 characters. For example, the ten-character H10301 code
        ' 1A02020002 (fac 1, cn 1) gets 22 Fs. A card type outside the three handled yields 32 Fs.
        Return result.PadRight(32, "F")
    End Function
    '1.1.0 added
    Public Function GetExportRowCount() As Integer
        ' GetExportData uses this count to size its result, so both must see the same flags.
        Dim exRowCnt As Integer = 0
        Dim rowcount As Integer
        For rowcount = 0 To m_ExportRow.Length - 1
            If m_ExportRow(rowcount) = True Then
                exRowCnt += 1
            End If
        Next
        Return exRowCnt
    End Function
End Class
End Namespace
