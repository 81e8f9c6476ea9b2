' A typed list of CPrintCounterInfo entries built on CollectionBase, where each entry pairs a
' counter type name with a count held as text. The typed members forward to CollectionBase's List,
' so CollectionBase's validation applies to them. Copy and Equals work element by element through
' the entry class's own Copy and Equals. GetByType turns an ETotalPrintCounterType value into its
' name and returns the parsed count of the first entry whose Type equals that name.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

#Region "Parameter"
        ''' <summary>合計印刷枚数区分</summary>
        Public Enum ETotalPrintCounterType
            ''' <summary>白黒</summary>
            BwTotal
            ''' <summary>カラー</summary>
            FullColorTotal
            ''' <summary>２カラー</summary>
            BiColorTotal
            ''' <summary>白黒(大)</summary>
            BwLarge
            ''' <summary>カラー(大)</summary>
            FullColorLarge
            ''' <summary>２カラー(大)</summary>
            BiColorLarge
        End Enum
#End Region

        ''' <summary>CPrintCounterInfoリスト項目の設定/取得を行う</summary>
        ''' <param name="index">取得したい位置</param>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(Me.List.Item(index), CPrintCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPrintCounterInfo)
                ' Going through List runs CollectionBase's validation, whose default rejects
                ' Nothing with ArgumentNullException. Items stored this way are therefore never
                ' Nothing, which the loops below rely on.
                Me.List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CPrintCounterInfoをリストに追加する
        ''' </summary>
        ''' <param name="value">追加する CPrintCounterInfo</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' CPrintCounterInfoがリスト内の何番目にあるかを返す
        ''' </summary>
        ''' <param name="value">検索するCPrintCounterInfo</param>
        ''' <returns>見つかった位置。見つからなかった場合は-1</returns>
        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' The underlying list matches with Equals(Object). CPrintCounterInfo only adds a typed
            ' Equals overload, so IndexOf, Remove and Contains find the same instance and not an
            ' equal copy.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CPrintCounterInfoを指定位置に挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する Parameter.CPrintCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された CPrintCounterInfoを削除する
        ''' </summary>
        ''' <param name="value">削除するParameter.CPrintCounterInfo</param>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCPrintCounterInfoがリストに格納されているかを判断する
        ''' CollectionBase.Contains をオーバーライドしているわけではない
        ''' </summary>
        ''' <param name="value">調べるParameter.CPrintCounterInfo</param>
        ''' <returns>格納されていればTrue</returns>
        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' CPrintCounterInfoリストのディープコピーを返す
        ''' </summary>
        ''' <returns>CPrintCounterInfoList</returns>
        Public Function Copy() As CPrintCounterInfoList
            Dim _CPrintCounterInfoList As New CPrintCounterInfoList
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Each entry is rebuilt through CPrintCounterInfo.Copy, so the new list holds new
                ' entry objects carrying the same Type and Count strings.
                _CPrintCounterInfoList.Add(Me.Item(nIndex).Copy())
            Next nIndex

            Return _CPrintCounterInfoList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Equals = False
                Exit Function
            End If

            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If

            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Elements are compared position by position, so lists holding the same entries in
                ' a different order are not equal.
                If objInfo.Item(nIndex).Equals(Me.Item(nIndex)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next

            Equals = True
        End Function

        ''' <summary>指定した区分の件数を求める</summary>
        ''' <param name="_Type">件数を求めたい区分</param>
        ''' <returns>件数</returns>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim strType As String = _Type.ToString
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Matching is ordinal and case-sensitive: a Type of "bwtotal" is not found for
                ' BwTotal.
                If Me.Item(nIndex).Type.Equals(strType) = True Then
                    ' Count is text and is parsed here. An entry {FullColorTotal, "1200"} gives
                    ' 1200 for FullColorTotal, while a Count that is not a whole number, such as
                    ' an empty string, throws FormatException.
                    Return (Convert.ToInt64(Me.Item(nIndex).Count))
                End If
            Next nIndex
            ' -1 means no entry has that Type; because Count is parsed, an entry whose Count is
            ' "-1" returns the same value.
            Return (-1)
        End Function

    End Class
End Namespace
