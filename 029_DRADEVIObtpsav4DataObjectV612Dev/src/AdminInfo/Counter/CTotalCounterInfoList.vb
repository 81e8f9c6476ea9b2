' Keeps an ordered, typed list of CTotalCounterInfo entries, each a Type name paired with a count
' held as text, built on CollectionBase. The enum names the counter kinds, and GetByType turns a
' member name into the Type text it searches for, returning the first matching count as a 64-bit
' number. The typed add, insert, remove and lookup methods pass straight to the base List, while
' Copy and Equals work item by item in index order. XmlSerializer treats the class as a collection
' through its Add method and integer indexer.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' カウンタ管理用コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "列挙体"
        ''' <summary>
        ''' 管理項目
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETotalCounterType2
            ''' <summary>Total</summary>
            Total
            ''' <summary>DuplexTotal</summary>
            DuplexTotal
            ''' <summary>Document</summary>
            Document
            ''' <summary>Paper</summary>
            Paper
            ''' <summary>TotalLarge</summary>
            TotalLarge
            ''' <summary>PrintPageTotal</summary>
            PrintPageTotal
            ''' <summary>PaperSizeA3</summary>
            PaperSizeA3
            ''' <summary>PaperSizeA4</summary>
            PaperSizeA4
            ''' <summary>PaperSizeB4</summary>
            PaperSizeB4
            ''' <summary>PaperSizeB5</summary>
            PaperSizeB5
            ''' <summary>PaperSizeStatement</summary>
            PaperSizeStatement
            ''' <summary>PaperSizeLetter</summary>
            PaperSizeLetter
            ''' <summary>PaperSizeLegal</summary>
            PaperSizeLegal
            ''' <summary>PaperSizeLedger</summary>
            PaperSizeLedger
            ''' <summary>PaperSizeLong</summary>
            PaperSizeLong
            ''' <summary>PaperSizeJapaneseDoublePostCard</summary>
            PaperSizeJapaneseDoublePostCard
            ''' <summary>PaperSizeIn8x10</summary>
            PaperSizeIn8x10
            ''' <summary>PaperSizeIn8_1_2x12_11_16</summary>
            PaperSizeIn8_1_2x12_11_16
            ''' <summary>PaperSizeIn8x10_1_2</summary>
            PaperSizeIn8x10_1_2
            ''' <summary>PaperSizeOther</summary>
            PaperSizeOther
            ''' <summary>Nin12in1</summary>
            Nin12in1
            ''' <summary>Nin14in1</summary>
            Nin14in1
            ''' <summary>Nin1Other</summary>
            Nin1Other
            ''' <summary>PaperTypeNormal</summary>
            PaperTypeNormal
            ''' <summary>PaperTypeNotDuplex</summary>
            PaperTypeNotDuplex
            ''' <summary>PaperTypeUser</summary>
            PaperTypeUser
            ''' <summary>PaperTypeOther</summary>
            PaperTypeOther
        End Enum
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                ' The cast holds for items added through this class's typed methods; an index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"

        ''' <summary>
        ''' データを追加する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' Returns the zero-based position of the new entry; CollectionBase rejects a Nothing
            ' value with ArgumentNullException.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' データの位置を取得する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' Matching uses Object.Equals, which CTotalCounterInfo does not override, so only the
            ' same instance is found; an entry with equal Type and Count but a different reference
            ' gives -1. Contains and Remove follow the same reference rule.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' データを挿入する
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' データを削除する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list, so a
            ' caller that may pass an absent entry has to check Contains first.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' データを含むか確認する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコピーする（Stepにてコピーする必要あり）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTotalCounterInfoList
            Dim myObj As New CTotalCounterInfoList
            Dim intIdx As Integer
            ' An empty list runs zero iterations and yields an empty copy; entries keep their
            ' positions because each copy is appended in index order.
            For intIdx = 0 To Me.Count - 1
                myObj.Add(Me.Item(intIdx).Copy)
            Next intIdx
            Copy = myObj
            myObj = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            ' Nothing is never equal; the count check returns early so the loop below can index
            ' both lists without running past either end.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim intIdx As Integer
            For intIdx = 0 To Me.Count - 1
                ' Comparison is by position, so the same entries in a different order give False;
                ' the call runs Equals on objInfo's entry with this list's entry as the argument.
                If objInfo.Item(intIdx).Equals(Me.Item(intIdx)) = False Then
                    Return False
                End If
            Next intIdx
            Return True
        End Function

        ''' <summary>
        ''' 指定項目の値を取得する
        ''' </summary>
        ''' <param name="_Type">取得値種類</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64
            ' ToString gives the member name, so ETotalCounterType2.PaperSizeA4 becomes
            ' "PaperSizeA4", which must match an entry's Type exactly, including case.
            Dim strType As String = _Type.ToString
            Dim intIdx As Integer
            For intIdx = 0 To Me.Count - 1
                ' The scan is linear and the first match wins, so if two entries share a Type only
                ' the earlier count is returned. Count must be integer text: an entry with Count
                ' "1500" returns 1500, while non-numeric text makes Convert.ToInt64 throw. When
                ' nothing matches the result is -1, which a caller cannot tell apart from a stored
                ' count of "-1".
                If Me.Item(intIdx).Type.Equals(strType) Then
                    'Entryがあった場合
                    Return Convert.ToInt64(Me.Item(intIdx).Count)
                End If
            Next
            'Entryがなかった場合
            Return -1
        End Function

#End Region


    End Class
End Namespace
