' Holds the ordered list of tray settings on CollectionBase, with typed members for indexing,
' adding, inserting, removing and lookup. Copy builds a new collection by cloning each tray
' through CTraySetting.Copy. Equals reports a match only when both lists have the same count and
' each pair at the same position compares equal.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' AdminSetting用 TraySettingのコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CTraySettingCollection
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        '''   インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List.Item(index), CTraySetting)
            End Get
            Set(ByVal Value As CTraySetting)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        '''   アイテムの追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>追加先のインデックス</returns>
        Public Function Add(ByVal value As CTraySetting) As Integer
            ' Adding Nothing raises ArgumentNullException from CollectionBase validation.
            ' Otherwise the new item's zero-based position is returned.
            Return (List.Add(value))
        End Function

        ''' <summary>
        '''   インデックス取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>あるなら対象インデックス ないなら-1</returns>
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            ' Matching goes through Object.Equals(Object), not CTraySetting's typed Equals, and -1
            ' means no item matched.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        '''   アイテムの挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            ' Items at and after index shift up by one. An index above Count raises
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        '''   アイテムの削除
        ''' </summary>
        ''' <param name="value"></param>
        Public Sub Remove(ByVal value As CTraySetting)
            ' Uses the same matching as IndexOf and raises ArgumentException when no item matches.
            List.Remove(value)
        End Sub

        ''' <summary>
        '''   指定のアイテムがリストにあるか
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>あるならTrue</returns>
        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Return (List.Contains(value))
        End Function

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySettingCollection
            Dim objNew As New CTraySettingCollection
            For i As Integer = 0 To Count - 1
                ' Each tray is cloned together with its special size, so the new collection shares
                ' no tray or size objects with this one.
                objNew.Add(Me.Item(i).Copy())
            Next
            Return (objNew)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean
            '引数がNULLなら、不一致として返します
            If (objInfo Is Nothing) Then Return (False)

            '要素数が異なっていたら、不一致として返します
            If (objInfo.Count <> Me.Count) Then Return (False)

            '全要素を比較し、異なっていたら不一致として返します
            For i As Integer = 0 To Me.Count - 1
                ' Pairs are compared by position, so the same trays in another order are unequal.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region

    End Class
End Namespace
