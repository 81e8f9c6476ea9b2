' A typed list of CBySizeCounterInfo entries on CollectionBase. Its typed members forward to
' CollectionBase's List, and Copy and Equals walk the entries in index order using each entry's
' Copy and Equals. GetByType looks up a count by paper size: it turns an EComSizeCode value into
' its name, takes the first entry whose SizeCode equals that name, and parses its Count.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>CBySizeCounterInfoリスト項目の設定/取得を行う</summary>
        ''' <param name="index">取得したい位置</param>
        Default Public Property Item(ByVal index As Integer) As Parameter.CBySizeCounterInfo
            Get
                Return (CType(List.Item(index), CBySizeCounterInfo))
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfo)
                ' Setting through List runs CollectionBase validation, which rejects Nothing with
                ' ArgumentNullException, so each index keeps an entry.
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CBySizeCounterInfoをリストに追加する
        ''' </summary>
        ''' <param name="value">追加する CBySizeCounterInfo</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As Parameter.CBySizeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CBySizeCounterInfoがリスト内の何番目にあるかを返す
        ''' </summary>
        ''' <param name="value">検索するCBySizeCounterInfo</param>
        ''' <returns>見つかった位置。見つからなかった場合は-1</returns>
        Public Function IndexOf(ByVal value As Parameter.CBySizeCounterInfo) As Integer
            ' The underlying list matches with Equals(Object); CBySizeCounterInfo only adds a
            ' typed overload, so IndexOf, Remove and Contains find the same instance, not an entry
            ' with equal fields.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CBySizeCounterInfoを指定位置に挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する Parameter.CBySizeCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された CBySizeCounterInfoを削除する
        ''' </summary>
        ''' <param name="value">削除するParameter.CBySizeCounterInfo</param>
        Public Sub Remove(ByVal value As Parameter.CBySizeCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCBySizeCounterInfoがリストに格納されているかを判断する
        ''' CollectionBase.Contains をオーバーライドしているわけではない
        ''' </summary>
        ''' <param name="value">調べるParameter.CBySizeCounterInfo</param>
        ''' <returns>格納されていればTrue</returns>
        Public Function Contains(ByVal value As Parameter.CBySizeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' CBySizeCounterInfoListリストのディープコピーを返す
        ''' </summary>
        ''' <returns>CBySizeCounterInfoList</returns>
        Public Function Copy() As CBySizeCounterInfoList
            Dim _CBySizeCounterInfoList As New CBySizeCounterInfoList
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Each entry is rebuilt through CBySizeCounterInfo.Copy, so the new list holds
                ' different entry objects with the same four strings.
                _CBySizeCounterInfoList.Add(Me.Item(nIndex).Copy())
            Next nIndex

            Return (_CBySizeCounterInfoList)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Equals = False
                Exit Function
            End If

            ' Lists of different lengths are unequal without any entry being examined.
            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If

            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Entries are compared by position and on all four fields, Index included, so
                ' reordered lists or lists differing only in Index are unequal.
                If objInfo.Item(nIndex).Equals(Me.Item(nIndex)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next

            Equals = True
        End Function

#Region "Parameter"

        ''' <summary>用紙サイズコード</summary>
        Public Enum EComSizeCode
            ''' <summary>ＡＳ</summary>
            A3
            ''' <summary>Ｂ４</summary>
            B4
            ''' <summary>Ａ４</summary>
            A4
            ''' <summary>Ｂ５</summary>
            B5
            ''' <summary>Ａ５</summary>
            A5
            ''' <summary>Ｂ６</summary>
            B6
            ''' <summary>Ａ６</summary>
            A6
            ''' <summary>任意サイズ１</summary>
            Fls1
            ''' <summary>任意サイズ２</summary>
            Fls2
            ''' <summary>任意サイズ３</summary>
            Fls3
            ''' <summary>任意サイズ４</summary>
            Fls4
            ''' <summary>任意サイズ５</summary>
            Fls5
            ''' <summary>任意サイズ６</summary>
            Fls6
            ''' <summary>１１×１７イン</summary>
            In11x17
            ''' <summary>８．５×１４イン</summary>
            In8_1_2x14
            ''' <summary>８．５×１１イン</summary>
            In8_1_2x11
            ''' <summary>７．２５×１０．５イン</summary>
            In7_1_4x10_1_2
            ''' <summary>５．５×８．５イン</summary>
            In5_1_2x8_1_2
            ''' <summary>はがきサイズ</summary>
            JapanesePostCard
            ''' <summary>不明（用紙無し）用紙切れエラー含む</summary>
            Unknown
        End Enum

#End Region


        ''' <summary>指定した区分の件数を求める</summary>
        ''' <param name="_Type">件数を求めたい区分</param>
        ''' <returns>件数</returns>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strType As String = _Type.ToString
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' PaperType is ignored, so when two entries share a SizeCode, say A4 on two paper
                ' types, only the count of the one at the lower index is returned.
                If Me.Item(nIndex).SizeCode.Equals(strType) = True Then
                    ' With SizeCode "B5" and Count "42", GetByType(B5) returns 42; an empty or
                    ' non-numeric Count throws FormatException.
                    Return (Convert.ToInt64(Me.Item(nIndex).Count))
                End If
            Next nIndex
            ' -1 signals that no entry carries that size code.
            Return (-1)
        End Function

    End Class
End Namespace
