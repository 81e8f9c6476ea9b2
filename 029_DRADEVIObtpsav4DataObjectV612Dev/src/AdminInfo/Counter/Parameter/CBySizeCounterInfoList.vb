Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' サイズ別の素のコピー枚数用コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "列挙体"
        ''' <summary>
        ''' サイズコード
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EComSizeCode
            ''' <summary>サイズコード A3</summary>
            A3
            ''' <summary>サイズコード B4</summary>
            B4
            ''' <summary>サイズコード A4</summary>
            A4
            ''' <summary>サイズコード B5</summary>
            B5
            ''' <summary>サイズコード A5</summary>
            A5
            ''' <summary>サイズコード B6</summary>
            B6
            ''' <summary>サイズコード A6</summary>
            A6
            ''' <summary>サイズコード fls1</summary>
            Fls1
            ''' <summary>サイズコード fls2</summary>
            Fls2
            ''' <summary>サイズコード fls3</summary>
            Fls3
            ''' <summary>サイズコード fls4</summary>
            Fls4
            ''' <summary>サイズコード fls5</summary>
            Fls5
            ''' <summary>サイズコード fls6</summary>
            Fls6
            ''' <summary>サイズコード 11x17(In11x17)</summary>
            In11x17
            ''' <summary>サイズコード 8.5 x 14(In8_1_2x14)</summary>
            In8_1_2x14
            ''' <summary>サイズコード 8.5 x 11(In8_1_2x11)</summary>
            In8_1_2x11
            ''' <summary>サイズコード 7.25 x 10.5(In7_1_4x10_1_2)</summary>
            In7_1_4x10_1_2
            ''' <summary>サイズコード 5.5 x 8.5(In5_1_2x8_1_2)</summary>
            In5_1_2x8_1_2
            ''' <summary>サイズコード 日本ハガキ(JapanesePostCard)</summary>
            JapanesePostCard
            ''' <summary>サイズコード その他(Unknown)</summary>
            Unknown
        End Enum
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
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
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' CollectionBase validation through List rejects Nothing, and XmlSerializer relies on
            ' this Add and the Integer indexer.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' データの位置を取得する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' Matching is by reference because the item class does not override
            ' Object.Equals(Object), so an equal copy is not found.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' データを挿入する
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' データを削除する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            ' An item not held by reference in the list makes this throw ArgumentException.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' データを含むか確認する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBySizeCounterInfoList
            Dim myObj As New CBySizeCounterInfoList
            Dim intIdx As Integer
            For intIdx = 0 To Me.Count - 1
                ' Each entry is copied in order, so positions and duplicates are kept.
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
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            ' Entries are compared position by position, so the same entries in a different order
            ' are unequal. Two empty lists are equal and a Nothing argument gives False.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim intIdx As Integer
            For intIdx = 0 To Me.Count - 1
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
        Public Function GetByType(ByVal _Type As EComSizeCode) As Int64
            ' The enum member name, such as "In8_1_2x14", is matched against SizeCode, not
            ' PaperType, ordinal and case-sensitive. Renaming a member changes which entries it
            ' finds.
            Dim strType As String = _Type.ToString
            Dim intIdx As Integer
            For intIdx = 0 To Me.Count - 1
                ' Only the first match counts. With entries A4 "300" and then A4 "50", A4 gives
                ' 300, not 350. Count "" throws FormatException, and -1 means no entry.
                If Me.Item(intIdx).SizeCode.Equals(strType) Then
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
