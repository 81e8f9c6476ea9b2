' Loads a delimited text file as UTF-8 into one text buffer, turns it into a column-by-row string
' grid, and pulls two chosen columns out of the flagged rows. The calls must come in order.
' ParseLine reads the file and sizes the row-flag array, then ParseColumn builds the grid and
' resets both export column indices to -1. The caller then sets ExportColumn and the ExportRow
' flags, or HeaderRowNumber, before calling GetExportData. Delimiters start as comma, semicolon
' and tab and are stored as one-character strings. Read failures come back as integer codes rather
' than exceptions.
Imports System.IO
Imports System.Text
Imports System.Collections.Specialized

Namespace Utility
    ''' <summary>
    ''' CSVファイル読込クラス
    ''' </summary>
    ''' <remarks>
    ''' CSVファイルを読み込みます
    ''' </remarks>
    Public Class CFileRead
        '--------------------------------------------------------------------
        '　変数宣言
        '--------------------------------------------------------------------
        ''読込対象ファイル
        Private m_FileName As String
        ''ファイルより抽出したデータ
        Private m_ParsedLine As StringBuilder
        ''解析済データ
        Private m_ParsedData As String(,)
        ''オプション　ヘッダ有無
        Private m_ContainsHeader As Boolean = False
        ''オプション ヘッダ行
        Private m_HeaderRowNumber As Integer = 0
        ''オプション　区切り文字
        Private m_DelimitChar As StringCollection
        ''オプション　引用符
        Private m_QuoteChar As Char = """"c
        ''出力列
        Private m_ExportColumn As Integer() = New Integer(1) {}
        ''出力行ﾌﾗｸﾞ
        Private m_ExportRow As Boolean()

        '--------------------------------------------------------------------
        '　定数宣言
        '--------------------------------------------------------------------
        ''エラーコード：ERROR_NO_ERROR
        Public Const FILE_NO_ERROR As Integer = 0
        ''エラーコード：ERROR_FILE_USING
        Public Const FILE_USING_ERROR As Integer = 10
        ''エラーコード：ERROR_GENERAL
        Public Const FILE_GENERAL_ERROR As Integer = 20

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_FileName">読込対象ファイル名（フルパス）</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub New(ByVal _FileName As String)
            ' The default delimiters are comma, semicolon and tab, each stored as a one-character
            ' string; Delimiter and the add and delete methods convert them back to Char.
            m_FileName = _FileName
            m_DelimitChar = New StringCollection
            m_DelimitChar.Add(",")
            m_DelimitChar.Add(";")
            m_DelimitChar.Add(Convert.ToChar(vbTab))
        End Sub

        ''' <summary>
        ''' オプション　引用符プロパティ
        ''' </summary>
        ''' <value>オプション　引用符</value>
        ''' <returns>オプション　引用符</returns>
        ''' <remarks>
        ''' デフォルトは「"」
        ''' </remarks>
        Public Property QuoteChar() As Char
            Get
                Return m_QuoteChar
            End Get
            Set(ByVal Value As Char)
                m_QuoteChar = Value
            End Set
        End Property

        ''' <summary>
        ''' 出力列取得関数
        ''' </summary>
        ''' <value>出力列</value>
        ''' <returns>出力列</returns>
        ''' <remarks>
        ''' 読込CSVファイルで出力対象とする列の番号を返す
        ''' </remarks>
        Public Property ExportColumn() As Integer()
            Get
                ' Arrays are reference types, so this returns the field itself; index 0 picks the
                ' column copied into the first result row of GetExportData and index 1 the column
                ' for the second.
                Return m_ExportColumn
            End Get
            Set(ByVal value As Integer())
                ' A replacement needs at least two elements, since GetExportData reads indices 0
                ' and 1; ParseColumn overwrites both with -1, so assign this after ParseColumn.
                m_ExportColumn = value
            End Set
        End Property
        ''' <summary>
        ''' 出力行フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns>出力行フラグを配列にセットして返す</returns>
        ''' <remarks>
        ''' 読込CSVファイルで出力対象とする行の番号を返す
        ''' </remarks>
        Public Property ExportRow() As Boolean()
            Get
                ' Holds one flag per row index of ParsedData, and only rows flagged True are
                ' copied by GetExportData; ParseLine sizes this to the line count plus one, all
                ' False.
                Return m_ExportRow
            End Get
            Set(ByVal value As Boolean())
                m_ExportRow = value
            End Set
        End Property

        ''' <summary>
        ''' オプション　ヘッダ有無プロパティ
        ''' </summary>
        ''' <value>オプション　ヘッダ有無</value>
        ''' <returns>オプション　ヘッダ有無</returns>
        ''' <remarks>
        ''' デフォルトは「ヘッダ無し」
        ''' </remarks>
        Public Property ContainsHeader() As Boolean
            Get
                Return m_ContainsHeader
            End Get
            Set(ByVal Value As Boolean)
                m_ContainsHeader = Value
            End Set
        End Property

        ''' <summary>
        ''' オプション　ヘッダ行プロパティ
        ''' </summary>
        ''' <value>オプション　ヘッダ行</value>
        ''' <returns>オプション　ヘッダ行</returns>
        ''' <remarks>
        ''' デフォルトは「第１行」
        ''' </remarks>
        Public Property HeaderRowNumber() As Integer
            Get
                Return m_HeaderRowNumber
            End Get
            Set(ByVal Value As Integer)
                ' Clears the flags of the first Value rows so header rows drop out of
                ' GetExportData; for example, 2 sets flags 0 and 1 to False. ParseLine must
                ' already have sized m_ExportRow beyond Value, or indexing throws.
                Dim i As Integer
                m_HeaderRowNumber = Value
                For i = 1 To m_HeaderRowNumber
                    m_ExportRow(i - 1) = False
                Next
            End Set
        End Property

        ''' <summary>
        ''' 取得データプロパティ
        ''' </summary>
        ''' <returns>解析済データ</returns>
        ''' <remarks>
        ''' 取得データ
        ''' </remarks>
        Public ReadOnly Property ParsedData() As String(,)
            Get
                ' Indexed as (column, row), which is how GetExportData reads it; it stays Nothing
                ' until ParseColumn runs.
                Return m_ParsedData
            End Get
        End Property
        ''' <summary>
        ''' 区切り文字チェック関数
        ''' </summary>
        ''' <param name="target">区切り文字の案内に使う文字を含む文字列</param>
        ''' <remarks></remarks>
        Public Sub AddDelimiterChar(ByVal target As Char)
            ' The add is skipped when the character is already present, so this method never adds
            ' a duplicate; For Each converts each stored string to Char for the comparison.
            Dim t As Char
            Dim c As Char = Convert.ToChar(target)
            For Each t In m_DelimitChar
                If (t.Equals(c)) Then
                    Exit Sub
                End If
            Next
            m_DelimitChar.Add(c)
        End Sub

        ''' <summary>
        ''' 区切り文字クリア関数
        ''' </summary>
        ''' <param></param>
        ''' <remarks></remarks>
        Public Sub ClearDelimitChar()
            ' With the set empty, Delimiter hands ParseColumn a zero-length array.
            m_DelimitChar.Clear()
        End Sub
        ''' <summary>
        ''' 区切り文字削除関数
        ''' </summary>
        ''' <param name="target">削除対象文字列</param>
        ''' <remarks></remarks>
        Public Sub DeleteDelimiterChar(ByVal target As Char)
            ' Only the first match is removed; when the character is absent, t stays -1 and the
            ' collection is unchanged.
            Dim c As Char = Convert.ToChar(target)
            Dim i As Integer
            Dim t As Integer = -1
            For i = 0 To m_DelimitChar.Count - 1
                If (m_DelimitChar(i).Equals(c)) Then
                    t = i
                    Exit For
                End If
            Next
            If (t > -1) Then
                m_DelimitChar.RemoveAt(t)
            End If
        End Sub

        ''' <summary>
        ''' ファイル読込関数
        ''' </summary>
        ''' <returns>エラーコード</returns>
        ''' <remarks>
        ''' ファイルを開いて行単位で読み込みを行う
        ''' </remarks>
        Public Function ParseLine() As Integer
            Dim l As String
            Dim Reader As StreamReader = Nothing
            Dim ErrCode As Integer
            Dim i As Integer
            Dim r As Integer = 0

            ' ErrCode is never assigned on success, so it stays 0, which equals FILE_NO_ERROR.
            Try
                '　ファイルを開く
                Reader = New StreamReader(m_FileName, System.Text.Encoding.UTF8)

                ' A new buffer is made on each call, so a second ParseLine replaces the earlier
                ' text instead of appending to it.
                m_ParsedLine = New StringBuilder()

                '　行データの取得
                l = Reader.ReadLine()
                ' r ends as the number of lines read; an empty file leaves r at 0.
                r = 0
                Do Until l Is Nothing
                    ' Every line, the last one included, gets CRLF appended, so lines a,b and c,d
                    ' become a,b CRLF c,d CRLF in the buffer.
                    m_ParsedLine.Append(l)
                    m_ParsedLine.Append(ControlChars.NewLine)
                    l = Reader.ReadLine()
                    r = r + 1
                Loop

                '　出力行ﾌﾗｸﾞの初期化
                ReDim m_ExportRow(r)
                ' ReDim with upper bound r gives r + 1 flags, so three lines give indices 0 to 3,
                ' all False, and nothing is exported until the caller sets flags. If reading fails
                ' before this point, the previous flags are kept.
                For i = 0 To r
                    m_ExportRow(i) = False
                Next

            Catch e As IOException
                ' A missing file or folder also lands here, because those exceptions derive from
                ' IOException.
                ErrCode = FILE_USING_ERROR
            Catch ex As Exception
                ErrCode = FILE_GENERAL_ERROR
            Finally
                ' The reader is closed here on both success and failure; an error while closing is
                ' swallowed so the code already set is still returned.
                If Not Reader Is Nothing Then
                    Try
                        Reader.Close()
                    Catch ignore As Exception
                    End Try
                End If
                Reader = Nothing
            End Try
            Return (ErrCode)
        End Function

        ''' <summary>
        ''' 列解析関数
        ''' </summary>
        ''' <remarks>
        ''' 区切り文字、引用符で列の情報を解析する
        ''' </remarks>
        Public Sub ParseColumn()
            ' ParseLine must have run first, because m_ParsedLine is only created there.
            ' Csv.ToArray receives the buffered text, the delimiter array, the quote char and
            ' m_ParsedData, which ParsedData exposes afterwards.
            Dim del As Char() = Delimiter
            Csv.ToArray(m_ParsedLine.ToString, del, m_QuoteChar, m_ParsedData)
            ' Both export column indices are reset to -1 on every parse, so ExportColumn must be
            ' set after this call and before GetExportData.
            m_ExportColumn(0) = -1
            m_ExportColumn(1) = -1
        End Sub

        ''' <summary>
        ''' 区切り文字配列変換関数
        ''' </summary>
        ''' <returns>区切り文字が格納された配列</returns>
        ''' <remarks>
        ''' 区切り文字が格納された配列を返す
        ''' </remarks>
        Public ReadOnly Property Delimiter() As Char()
            Get
                ' The array length equals the collection count; Convert.ToChar turns each stored
                ' one-character string into its Char, keeping insertion order.
                Dim d As Char() = New Char(m_DelimitChar.Count - 1) {}
                Dim i As Integer
                For i = 0 To m_DelimitChar.Count - 1
                    d(i) = Convert.ToChar(m_DelimitChar(i))
                Next
                Return (d)
            End Get
        End Property

        ''' <summary>
        ''' データ１列取得関数
        ''' </summary>
        ''' <returns>対象列データ</returns>
        ''' <remarks>
        ''' 解析済データから対象列データを取得する
        ''' </remarks>
        Public Function GetExportData() As String(,)
            Dim User As StringCollection
            Dim Device As StringCollection
            Dim ExportData As String(,)
            Dim ExportRowCount As Integer
            Dim i As Integer

            ' When no rows are flagged, the method returns Nothing rather than an empty array.
            ExportRowCount = GetExportRowCount()
            If ExportRowCount = 0 Then
                Return (Nothing)
            End If

            User = New StringCollection
            Device = New StringCollection
            ' Flags are walked in row order, and each flagged row's ExportColumn(0) and
            ' ExportColumn(1) cells are collected, so the output keeps file order.
            For i = 0 To m_ExportRow.Length - 1
                If m_ExportRow(i) Then
                    User.Add(ParsedData(m_ExportColumn(0), i))
                    Device.Add(ParsedData(m_ExportColumn(1), i))
                End If
            Next

            ' The result is 2 by n, where n is the flagged count. For example, flags False, True,
            ' False, True give ExportData(0,0) and ExportData(0,1) from rows 1 and 3 of the first
            ' export column, and result row 1 from the second export column.
            ReDim ExportData(1, ExportRowCount - 1)
            For i = 0 To ExportRowCount - 1
                ExportData(0, i) = User(i)
                ExportData(1, i) = Device(i)
            Next
            Return (ExportData)
        End Function

        ''' <summary>
        ''' 対象行取得関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' 解析済データから対象列データを取得する
        ''' </remarks>
        Public Function GetExportRowCount() As Integer
            ' Counts the True flags; GetExportData uses this count to size its result and to
            ' return Nothing at zero. m_ExportRow must already be sized by ParseLine.
            Dim c As Integer = 0
            Dim i As Integer
            For i = 0 To m_ExportRow.Length - 1
                If m_ExportRow(i) Then
                    c = c + 1
                End If
            Next
            Return (c)
        End Function
    End Class
End Namespace
