' Holds an ordered list of SNMP user entries on top of CollectionBase, with typed add, insert,
' remove and lookup members. Lookups by access type scan from the front and stop at the first
' match. Copy duplicates each entry through its own Copy, and Equals compares the entries position
' by position. IsSetPassword combines two lookups to report whether the "ReadWrite" or "ReadOnly"
' entry has a password option enabled.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType("UserList")> _
    Public Class CUserList : Inherits System.Collections.CollectionBase

#Region "構造体"
        ''' <summary>現在の要素インデックスに格納された要素の値を取得します。</summary>
        ''' <param name="index">コレクションを反復するインデックス</param>
        ''' <returns>現在の要素インデックスが返されます。</returns>
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' CollectionBase stores entries as Object, so the cast restores the CSnmpUser
                ' type. An index outside 0 to Count - 1 makes the list throw
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CSnmpUser)
            End Get
            Set(ByVal value As CSnmpUser)
                Me.List(index) = value
            End Set
        End Property
#End Region
        ''' <summary>オブジェクトをリストに追加します</summary>
        ''' <param name="value">リストに追加するオブジェクト</param>
        ''' <returns>リストのインデックス</returns>
        Public Function Add(ByVal value As CSnmpUser) As Integer
            ' Returns the position the entry was stored at, which is the previous Count.
            Return Me.List.Add(value)
        End Function

        ''' <summary>オブジェクトのインデックスを返します</summary>
        ''' <param name="value">リストのインデックスを取得するオブジェクト</param>
        ''' <returns>リスト内の指定されたオブジェクトのインデックス</returns>
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>リストに指定されたオブジェクトを挿入する</summary>
        ''' <param name="index">value が挿入される位置を指定する、0 から始まるインデックス</param>
        ''' <param name="value">リストに挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトをリストから削除します</summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CSnmpUser)
            Me.List.Remove(value)
        End Sub

        ''' <summary>指定された値がリスト内に存在するかどうかを判断します</summary>
        ''' <param name="value">リスト内で検索するオブジェクト</param>
        ''' <returns>指定されたオブジェクトがリスト内に存在する場合は true、それ以外の場合は false</returns>
        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>ユーザーリスト設定 コピーメソッド</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserList
            ' Each entry is copied through CSnmpUser.Copy rather than added as the same reference,
            ' so the two lists do not share entries through this method.
            Dim retObj As New CUserList

            For cnt As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(cnt).Copy())
            Next

            Return retObj
        End Function

        ''' <summary>ユーザーリスト 比較メソッド</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean

            ' A Nothing argument compares as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' A cheap length check first. Lists of different lengths are never equal, and this
            ' also keeps the loop from indexing past the end of objInfo.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Order matters: two lists holding the same users in swapped positions compare
            ' unequal, because entries are matched by position.
            For cnt As Integer = 0 To Me.Count - 1
                If objInfo.Item(cnt).Equals(Me.Item(cnt)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>アクセスタイプで要素を起動する</summary>
        ''' <param name="_AccessType">アクセスタイプ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            ' Returns the first entry whose AccessType matches. If several entries share an access
            ' type, later ones are never returned.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).AccessType = _AccessType Then
                    Return Me.Item(cnt)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>アクセスタイプからIndexを取得する</summary>
        ''' <param name="_AccessType">アクセスタイプ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            ' Returns the position of the first matching entry, e.g. 1 when the second entry is
            ' the first match.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).AccessType = _AccessType Then
                    Return cnt
                End If
            Next
            ' -1 signals no match, including for an empty list, so callers must check before using
            ' it as an index.
            Return -1
        End Function

        ''' <summary>いずれかのパスワード使用が設定されているかを返す</summary>
        Public Function IsSetPassword() As Boolean
            ' A missing "ReadWrite" or "ReadOnly" entry is skipped. Or evaluates both flags
            ' rather than short-circuiting.
            Dim x As CSnmpUser = GetItemByAccessType("ReadWrite")
            ' Example: a ReadWrite entry with both flags False falls through, then a ReadOnly
            ' entry with only IsEnableAuthPassword True makes the next check return True. Only the
            ' first entry of each access type is examined.
            If x IsNot Nothing AndAlso (x.IsEnableAuthPassword Or x.IsEnablePrivacyPassword) Then
                Return True
            End If

            x = GetItemByAccessType("ReadOnly")
            If x IsNot Nothing AndAlso (x.IsEnableAuthPassword Or x.IsEnablePrivacyPassword) Then
                Return True
            End If

            Return False
        End Function
    End Class
End Namespace
