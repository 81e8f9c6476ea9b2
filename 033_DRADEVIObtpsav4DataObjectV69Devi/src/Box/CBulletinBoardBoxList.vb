' Keeps an ordered list of CBoxInfo items for bulletin board boxes on top of CollectionBase. It
' shadows the base Add, IndexOf, Insert, Remove and Contains so callers pass CBoxInfo directly.
' Copy builds a new list of element copies, and Equals compares two lists position by position
' through CBoxInfo.Equals.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Bulletin板ボックスリスト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase
        '''<summary>
        ''' リストにBox情報を追加
        ''' </summary>
        ''' <param name="value">追加するBox情報</param>
        ''' <returns>追加リスト数-1(0オリジン)</returns>
        Public Shadows Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        '''<summary>
        ''' リストからBox情報を検索した場合のインデックス取得
        ''' </summary>
        ''' <param name="value">検索するBox情報</param>
        ''' <returns>インデックス(0オリジン、未登録の場合は-1)</returns>
        Public Shadows Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' The shadowed lookups go through the untyped inner list, which uses Object.Equals.
            ' CBoxInfo does not override that method, so IndexOf, Contains and Remove only find
            ' the same instance, never an equal copy.
            Return (List.IndexOf(value))
        End Function

        '''<summary>
        ''' リストにBox情報を挿入
        ''' </summary>
        ''' <param name="index">挿入するインデックス(0オリジン)</param>
        ''' <param name="value">挿入するBox情報</param>
        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        '''<summary>
        ''' リストからBox情報を削除
        ''' </summary>
        ''' <param name="value">削除するBox情報</param>
        Public Shadows Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        '''<summary>
        ''' リスト内にBox情報が存在するかを返す
        ''' </summary>
        ''' <param name="value">検索するBox情報</param>
        ''' <returns>結果(True:存在する、False:存在しない)</returns>
        Public Shadows Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        '''<summary>
        ''' インデクサー
        ''' </summary>
        ''' <param name="index">検索するインデックス(0オリジン)</param>
        ''' <value>追加・更新するBox情報</value>
        ''' <returns>検索結果のBox情報</returns>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' The cast assumes every stored item is a CBoxInfo. An index outside 0 to Count-1
                ' throws from the inner list.
                Return (CType(List(index), CBoxInfo))
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        '''<summary>
        ''' 複製を作成
        ''' </summary>
        ''' <returns>クローン結果</returns>
        Public Function Copy() As CBulletinBoardBoxList
            ' Each element is duplicated through CBoxInfo.Copy, so the new list shares no box
            ' objects with this one. An empty list gives an empty copy.
            Dim objInfo As New CBulletinBoardBoxList
            For intCnt As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(intCnt).Copy)
            Next
            Return objInfo
        End Function

        '''<summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較リスト</param>
        ''' <returns>比較結果(True:等価、False:不一致)</returns>
        Public Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            'Nothingチェック
            If objInfo Is Nothing Then Return (False)

            '数チェック
            If objInfo.Count <> Me.Count Then Return (False)

            '要素チェック
            For intCnt As Integer = 0 To Me.Count - 1
                ' Order matters, so the same boxes in a different order compare unequal. The call
                ' resolves to the CBoxInfo overload, so edit flags play no part in the result.
                If objInfo.Item(intCnt).Equals(Me.Item(intCnt)) = False Then Return (False)
            Next

            '等価
            Return (True)
        End Function

        'ClearしたいときはCollectionBase.Clear 
    End Class

End Namespace
