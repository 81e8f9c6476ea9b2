' Keeps an ordered list of CIpsecErrorInfo items on top of CollectionBase: typed indexing, adding,
' inserting, searching and removal all pass straight to the protected List. Copy rebuilds the list
' item by item through each item's Copy. Equals compares two lists position by position, so both
' methods treat order as part of the content.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    '--------------------------------------------------------------------------------------------------------------------'
    ' 名前     : CIpsecErrorList
    ' 機能     : Ipsec工場パラメータエラーリストを定義します。
    '--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecErrorList")> _
    Public Class CIpsecErrorList : Inherits CollectionBase

#Region " プロパティ "
        ''' <summary>
        ''' エラーインフォリスト
        ''' </summary>
        ''' <param name="index">配列のインデックス</param>
        ''' <value>設定するアイテム</value>
        ''' <returns>指定したインデックスのアイテム</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIpsecErrorInfo
            Get
                Dim retItem As CIpsecErrorInfo

                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' underlying list, and the CType cast assumes that every stored element is a
                ' CIpsecErrorInfo.
                retItem = CType(Me.List.Item(index), CIpsecErrorInfo)
                Return retItem
            End Get
            Set(ByVal Value As CIpsecErrorInfo)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region " メソッド "
        ''' <summary>
        ''' アイテムをリストに追加します。
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CIpsecErrorInfo) As Integer
            Dim ret As Integer

            ' Returns the index of the new item, which equals Count before the call, so the first
            ' Add on an empty list returns 0.
            ret = Me.List.Add(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムのインデックスを検索します。
        ''' </summary>
        ''' <param name="value">検索するアイテム</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CIpsecErrorInfo) As Integer
            Dim ret As Integer

            ' IndexOf, Contains and Remove find items through the ArrayList behind CollectionBase,
            ' which matches with Object.Equals and not with the typed comparison used by this
            ' class's Equals; IndexOf returns -1 when the item is absent.
            ret = Me.List.IndexOf(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムをリストに挿入します。
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecErrorInfo)
            ' An index equal to Count appends; items at or after index shift up by one.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' アイテムをリストから削除します。
        ''' </summary>
        ''' <param name="value">削除するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CIpsecErrorInfo)
            ' CollectionBase raises ArgumentException when value is not in the list, so check with
            ' Contains first when the item may be absent.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' アイテムがリストに存在するか確認します。
        ''' </summary>
        ''' <param name="value">確認するアイテム</param>
        ''' <returns>true:存在する／false:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CIpsecErrorInfo) As Boolean
            Dim ret As Boolean

            ret = List.Contains(value)
            Return ret
        End Function

        ''' <summary>
        ''' 自インスタンスの値をコピーした新しいインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成した新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecErrorList
            Dim newInfo As New CIpsecErrorList
            Dim i As Integer

            ' With Count 0 the loop body never runs, and an empty list is returned.
            For i = 0 To Me.Count - 1
                newInfo.Add(Me.Item(i).Copy())
            Next

            Return newInfo
        End Function

        ''' <summary>
        ''' 内容の一致を確認します。
        ''' </summary>
        ''' <param name="objInfo">確認するオブジェクト</param>
        ''' <returns>true:一致／false:不一致</returns>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CIpsecErrorList) As Boolean
            ' Nothing gives False. The comparison is order-sensitive: [A, B] against [B, A] fails
            ' at index 0 even though both hold the same items. Shadows hides the inherited Equals
            ' overloads only when the call goes through a CIpsecErrorList reference.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
