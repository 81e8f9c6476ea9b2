' A typed list of CTotalCounterInfo entries on CollectionBase, each entry holding a counter type
' name and a textual count. The typed wrappers all delegate to List, so CollectionBase's checks
' apply to every change. Copy builds a fresh list of copied entries, and Equals requires the same
' length and pairwise-equal entries in the same order. GetByType resolves an ETotalCounterType2
' value to its name, finds the first entry whose Type matches it, and parses that entry's Count.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

#Region "Parameter"

        ''' <summary>合計枚数</summary>
        Public Enum ETotalCounterType2
            ''' <summary>合計枚数</summary>
            Total
            ''' <summary>両面</summary>
            DuplexTotal
            ''' <summary>部数</summary>
            Document
            ''' <summary>1通集計(用紙と原稿)</summary>
            Paper
            ''' <summary>大</summary>
            TotalLarge
            ''' <summary>印刷枚数(両面枚数含)</summary>
            PrintPageTotal
        End Enum

#End Region

        ''' <summary>CTotalCounterInfoリスト項目の設定/取得を行う</summary>
        ''' <param name="index">取得したい位置</param>
        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return (CType(List.Item(index), CTotalCounterInfo))
            End Get
            Set(ByVal value As Parameter.CTotalCounterInfo)
                ' List applies CollectionBase validation, which by default refuses Nothing with
                ' ArgumentNullException; code iterating the list can therefore call members on
                ' each item.
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CTotalCounterInfoをリストに追加する
        ''' </summary>
        ''' <param name="value">追加する CTotalCounterInfo</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CTotalCounterInfoがリスト内の何番目にあるかを返す
        ''' </summary>
        ''' <param name="value">検索するCTotalCounterInfo</param>
        ''' <returns>見つかった位置。見つからなかった場合は-1</returns>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' Matching goes through Equals(Object), which stays reference equality because
            ' CTotalCounterInfo only overloads a typed Equals; an equal copy is not found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CTotalCounterInfoを指定位置に挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する Parameter.CTotalCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された CTotalCounterInfoを削除する
        ''' </summary>
        ''' <param name="value">削除するParameter.CTotalCounterInfo</param>
        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCTotalCounterInfoがリストに格納されているかを判断する
        ''' CollectionBase.Contains をオーバーライドしているわけではない
        ''' </summary>
        ''' <param name="value">調べるParameter.CTotalCounterInfo</param>
        ''' <returns>格納されていればTrue</returns>
        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' CTotalCounterInfoListリストのディープコピーを返す
        ''' </summary>
        ''' <returns>CTotalCounterInfoList</returns>
        Public Function Copy() As CTotalCounterInfoList
            Dim _CTotalCounterInfoList As New CTotalCounterInfoList
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Entries are duplicated with CTotalCounterInfo.Copy, so the copy does not share
                ' entry objects with this list.
                _CTotalCounterInfoList.Add(Me.Item(nIndex).Copy())
            Next nIndex

            Return (_CTotalCounterInfoList)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Equals = False
                Exit Function
            End If

            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If

            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Position matters: the lists {Total, Paper} and {Paper, Total} are unequal even
                ' with identical entries.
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
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            Dim strType As String = _Type.ToString
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Ordinal and case-sensitive, so "duplextotal" does not match DuplexTotal.
                If Me.Item(nIndex).Type.Equals(strType) = True Then
                    ' The first matching entry wins. With {PrintPageTotal, "5000"},
                    ' GetByType(PrintPageTotal) returns 5000; an empty or non-numeric Count throws
                    ' FormatException.
                    Return (Convert.ToInt64(Me.Item(nIndex).Count))
                End If
            Next nIndex
            ' -1 marks a type that has no entry, which also covers an empty list.
            Return (-1)
        End Function

    End Class
End Namespace
