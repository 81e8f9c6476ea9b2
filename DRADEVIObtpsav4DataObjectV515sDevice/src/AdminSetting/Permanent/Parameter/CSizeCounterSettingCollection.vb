' Keeps CSizeCounterSetting objects, the paper settings for per-size counters, in an ordered,
' typed list built on CollectionBase. The typed members pass straight to the inner list, Copy
' builds a new collection of element copies, and Equals compares two collections position by
' position.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' サイズ別カウンター用紙設定のコレクションクラス
    ''' </summary>
    Public Class CSizeCounterSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">コレクションのインデックス</param>
        ''' <value>Item(index)</value>
        ''' <returns>Item(index)</returns>
        ''' <remarks>指定したインデックスのアイテムを返す</remarks>
        Default Public Property Item(ByVal index As Integer) As CSizeCounterSetting
            Get
                ' CollectionBase throws ArgumentOutOfRangeException for an index below 0 or not
                ' below Count.
                Return CType(List.Item(index), CSizeCounterSetting)
            End Get
            Set(ByVal value As CSizeCounterSetting)
                ' CollectionBase rejects replacing an element with Nothing by throwing
                ' ArgumentNullException.
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CSizeCounterSettingのオブジェクトをコレクションに追加します。
        ''' </summary>
        ''' <param name="value">追加するCSizeCounterSettingのオブジェクト</param>
        ''' <returns>追加した場所のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSizeCounterSetting) As Integer
            ' The returned index is the Count from before the add, for example 2 when two settings
            ' were already held.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したCSizeCounterSettingが含まれる位置のインデックスを取得します。
        ''' </summary>
        ''' <param name="value">CSizeCounterSetting</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSizeCounterSetting) As Integer
            ' The search uses the elements' Object.Equals and returns -1 when nothing matches.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定したCSizeCounterSettingを指定したインデックスへ格納します。
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">CSizeCounterSetting</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounterSetting)
            ' Any index from 0 to Count is accepted; Count appends at the end, and the elements
            ' after the index shift up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定した要素を削除
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSizeCounterSetting)
            ' CollectionBase throws ArgumentException when the element is not in the collection.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定した要素を含むかを返す
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <returns>True：含む / False：含まない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSizeCounterSetting) As Boolean
            ' This uses the same Object.Equals matching as IndexOf.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コレクションクラスの生成
        ''' </summary>
        ''' <returns>コピーされたコレクション</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterSettingCollection
            Dim retInfo As New CSizeCounterSettingCollection
            For i As Integer = 0 To Me.Count - 1
                ' Each element goes through CSizeCounterSetting.Copy, so the result holds separate
                ' objects in the same order.
                retInfo.Add(Me.Item(i).Copy)
            Next
            Return retInfo
        End Function
        ''' <summary>
        ''' コレクションクラスの等価判定
        ''' </summary>
        ''' <param name="objInfo">比較対象のコレクション</param>
        ''' <returns>True:等価 / False:非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterSettingCollection) As Boolean
            ' Nothing is never equal, a different Count returns False at once, and two empty
            ' collections are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Elements are compared only at matching positions with
                ' CSizeCounterSetting.Equals, so the same settings in another order compare
                ' unequal unless the swapped elements also equal each other.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
