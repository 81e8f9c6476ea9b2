' Keeps an ordered list of IPsec policy entries on top of CollectionBase. Its inner list stores
' the items, and the typed members here cast to and from the entry type while passing straight
' through to that list. Copy builds a new list by copying each entry in order. Equals compares two
' lists position by position through each entry's own Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    '''--------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    '''     Ipsecパラメータ - IKEポリシーリスト(0～9順)を定義します。
    ''' </summary>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecPolicyList")> _
    Public Class CIpsecPolicyList : Inherits CollectionBase
#Region "メンバー定数"
        ''' <summary>
        ''' Ten policy slots, matching the 0-9 range in the type summary. None of this class's
        ''' methods read it, so the count is not limited here.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 10
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します。
        ''' </summary>
        ''' <param name="index">配列のインデックス</param>
        ''' <value>設定するアイテム</value>
        ''' <returns>指定したインデックスのアイテム</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIpsecPolicyInfo
            Get
                Dim retItem As CIpsecPolicyInfo

                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner
                ' list, both here and in the setter.
                retItem = CType(Me.List.Item(index), CIpsecPolicyInfo)
                Return retItem
            End Get
            Set(ByVal Value As CIpsecPolicyInfo)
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
        Public Function Add(ByVal value As CIpsecPolicyInfo) As Integer
            Dim ret As Integer

            ret = Me.List.Add(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムのインデックスを検索します。
        ''' </summary>
        ''' <param name="value">検索するアイテム</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CIpsecPolicyInfo) As Integer
            Dim ret As Integer

            ' Lookup, Contains and Remove use the inner list's default object equality. The
            ' entry's typed Equals does not override that, so these match the same instance, not
            ' an entry with equal content. For example, a Copy of an item is not found.
            ret = Me.List.IndexOf(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムをリストに挿入します。
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecPolicyInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' アイテムをリストから削除します。
        ''' </summary>
        ''' <param name="value">削除するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CIpsecPolicyInfo)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' アイテムがリストに存在するか確認します。
        ''' </summary>
        ''' <param name="value">確認するアイテム</param>
        ''' <returns>true:存在する／false:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CIpsecPolicyInfo) As Boolean
            Dim ret As Boolean

            ret = List.Contains(value)
            Return ret
        End Function

        ''' <summary>
        ''' 自インスタンスの値をコピーした新しいインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成した新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecPolicyList
            Dim newInfo As New CIpsecPolicyList
            Dim i As Integer

            ' Each entry is copied through its own Copy, in the same order, so the new list shares
            ' no entry objects with this one. For an empty list the loop does not run and an empty
            ' list is returned.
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
        Public Shadows Function Equals(ByVal objInfo As CIpsecPolicyList) As Boolean
            ' Shadows hides the inherited Equals by name, so this typed version is what callers
            ' passing a CIpsecPolicyList reach. A Nothing argument compares unequal.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length differ at once. Equal-length lists are then compared
            ' position by position, so the same entries in another order are unequal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' The argument's item is the receiver here, so its string properties are the ones
                ' that must be non-Nothing.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
