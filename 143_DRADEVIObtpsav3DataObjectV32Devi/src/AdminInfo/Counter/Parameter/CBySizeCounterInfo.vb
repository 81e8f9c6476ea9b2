' Describes one by-size counter entry, holding a sequence number, size code, media type and count,
' all as text, and a typed collection of such entries. An entry copies and compares field by
' field. The list copies and compares its entries in order. GetByType returns the count of the
' first entry whose SizeCode text equals an EComSizeCode member name. Public read/write properties
' and the typed Add and indexer make both classes XML-serializable.
Option Strict On


Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' The XmlType namespace sets where XmlSerializer places this entry's elements.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

        ''' <summary>
        ''' 追番
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' サイズ(コード)
        ''' </summary>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' メディアタイプ
        ''' </summary>
        Private myPaperType As String = ""
        ''' <summary>
        ''' カウントアップ数
        ''' </summary>
        Private myCount As String = ""

        '<summary>
        '追番
        '</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        '<summary>
        'サイズ(コード)
        '</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        '<summary>
        'メディアタイプ
        '</summary>
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property

        '<summary>
        'カウントアップ数
        '</summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        ' <summary>
        ' コピー関数
        ' </summary>
        ' <returns>Copy後のクラス情報</returns>
        Public Function Copy() As CBySizeCounterInfo
            Dim objInfo As New CBySizeCounterInfo
            With objInfo
                ' Copying the string references is enough, because .NET strings cannot be changed
                ' in place, so the new entry holds independent values.
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Return objInfo
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCBySizeCounterInfoクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' Fields are compared in declaration order with ordinal, case-sensitive String.Equals,
            ' so a Count of "5" and one of "05" differ. The "" defaults on both sides compare
            ' equal.
            With objInfo
                '追番
                If Me.Index.Equals(.Index) = False Then Return False
                'サイズ
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                'メディアタイプ
                If Me.PaperType.Equals(.PaperType) = False Then Return False
                'カウントアップ数
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ' <summary>
    ' CBySizeCounterInfoListクラス
    ' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ' <summary>
        ' Enumeration ComSizeCode
        ' </summary>
        Public Enum EComSizeCode
            ''' <summary>
            ''' No explicit values: A3 is 0 and Unknown is 19. GetByType looks only at the names.
            ''' </summary>
            A3
            B4
            A4
            B5
            A5
            B6
            A6
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            In11x17
            ''' <summary>
            ''' A stored SizeCode must spell the member exactly, for example "In8_1_2x14", to be
            ''' found.
            ''' </summary>
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard
            Unknown
        End Enum

        '<summary>
        'indexerプロパティ
        '</summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Item = CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(index) = Value
            End Set
        End Property

        '<summary>
        '追加メソッド
        '</summary>
        '<param name="value">追加する要素</param>
        '<returns>追加value位置インデックス</returns>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' Returns the zero-based position of the new entry; Nothing throws
            ' ArgumentNullException.
            Add = List.Add(value)
        End Function

        '<summary>
        'インデックス検索メソッド
        '</summary>
        '<param name="value">検索する値</param>
        '<returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        '<summary>
        '挿入メソッド
        '</summary>
        '<param name="index">挿入位置インデックス</param>
        '<param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        '<summary>
        '削除メソッド
        '</summary>
        '<param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            ' Matches by reference, not with the typed Equals, and throws ArgumentException when
            ' the instance is not present.
            List.Remove(value)
        End Sub

        '<summary>
        '指定値有無検査関数
        '</summary>
        '<param name="value">検査する値</param>
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        '<summary>
        'コピー関数
        '</summary>
        '<returns>Copy後のクラス情報</returns>
        Public Function Copy() As CBySizeCounterInfoList
            Dim objInfo As New CBySizeCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Each entry is copied, so changing an entry in the copy leaves this list
                ' untouched.
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        '<summary>
        '同値検査関数
        '</summary>
        '<param name="objInfo">比較するCBySizeCounterInfoListクラス</param>
        '<returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            ' Nothing counts as unequal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Entries are compared pairwise by position, so the same entries in a different
                ' order are unequal.
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        '<summary>
        'カウンタータイプによる値取得クラス
        '</summary>
        '<param name="_Type">取得したカウンターのタイプ</param>
        '<returns>カウンター値、該当データ無し -1</returns>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            ' EComSizeCode.A4 gives "A4", which is then compared with each entry's SizeCode.
            Dim tmp As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                ' Only SizeCode is compared and PaperType is ignored. If two entries share a size
                ' code but have different media types, only the first entry's count comes back.
                If Me(i).SizeCode.Equals(tmp) = True Then
                    ' Convert.ToInt64 turns "250" into 250; an empty Count throws FormatException.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' -1 when no entry has the requested size code, including on an empty list.
            Return -1
        End Function

    End Class

End Namespace
