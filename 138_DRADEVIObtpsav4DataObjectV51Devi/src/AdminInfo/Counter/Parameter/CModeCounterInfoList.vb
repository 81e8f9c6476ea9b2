' A typed list of CModeCounterInfo entries on CollectionBase. The typed members forward to
' CollectionBase's List. Copy builds a new list from each entry's Copy, and Equals requires equal
' length and pairwise-equal entries in index order. Unlike the other counter lists here, it has no
' lookup by counter type.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase

        ''' <summary>CModeCounterInfoリスト項目の設定/取得を行う</summary>
        ''' <param name="index">取得したい位置</param>
        Default Public Property Item(ByVal index As Integer) As Parameter.CModeCounterInfo
            Get
                Return (CType(List.Item(index), CModeCounterInfo))
            End Get
            Set(ByVal value As Parameter.CModeCounterInfo)
                ' List routes the assignment through CollectionBase validation, which by default
                ' throws ArgumentNullException for Nothing.
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CModeCounterInfoをリストに追加する
        ''' </summary>
        ''' <param name="value">追加する CModeCounterInfo</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As Parameter.CModeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CModeCounterInfoがリスト内の何番目にあるかを返す
        ''' </summary>
        ''' <param name="value">検索するCModeCounterInfo</param>
        ''' <returns>見つかった位置。見つからなかった場合は-1</returns>
        Public Function IndexOf(ByVal value As Parameter.CModeCounterInfo) As Integer
            ' Equals(Object) is not overridden by CModeCounterInfo, so IndexOf, Remove and
            ' Contains match only the exact instance that was stored.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CModeCounterInfoを指定位置に挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する Parameter.CModeCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された CModeCounterInfoを削除する
        ''' </summary>
        ''' <param name="value">削除するParameter.CModeCounterInfo</param>
        Public Sub Remove(ByVal value As Parameter.CModeCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCModeCounterInfoがリストに格納されているかを判断する
        ''' CollectionBase.Contains をオーバーライドしているわけではない
        ''' </summary>
        ''' <param name="value">調べるParameter.CModeCounterInfo</param>
        ''' <returns>格納されていればTrue</returns>
        Public Function Contains(ByVal value As Parameter.CModeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' CModeCounterInfoListリストのディープコピーを返す
        ''' </summary>
        ''' <returns>CModeCounterInfoList</returns>
        Public Function Copy() As CModeCounterInfoList
            Dim _CModeCounterInfoList As New CModeCounterInfoList
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Entries go through CModeCounterInfo.Copy, so the copy holds its own entry
                ' objects with the same Type and Count text.
                _CModeCounterInfoList.Add(Me.Item(nIndex).Copy())
            Next nIndex

            Return (_CModeCounterInfoList)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Equals = False
                Exit Function
            End If

            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If

            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Order-sensitive, pairwise comparison using the argument's entry's Equals; the
                ' same entries in another order make the lists unequal, and two empty lists are
                ' equal.
                If objInfo.Item(nIndex).Equals(Me.Item(nIndex)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next

            Equals = True
        End Function

    End Class
End Namespace
