' Keeps an ordered list of CSnmpUser records for XML serialization under the type name UserList.
' It builds on CollectionBase, so the typed members only cast to and from its untyped inner list.
' Copy and Equals walk the list by position and call each CSnmpUser's own Copy and Equals, which
' makes order part of equality. The lookup helpers scan linearly on the AccessType string and stop
' at the first match. IsSetPassword builds on GetItemByAccessType to check the ReadWrite and
' ReadOnly entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        ' メソッド
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－

        '----------------------------------------------------------------------
        '機能：コレクションに追加する（インデクサ）
        '引数：index : 適用インデックス
        '戻値：なし
        '----------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' Reads from CollectionBase's inner list and casts back to CSnmpUser.
                ' XmlSerializer needs this Integer indexer together with the public Add to read
                ' and write the elements.
                Return CType(MyBase.List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                MyBase.List(index) = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        '機能：コレクションに追加する
        '引数：value : 追加オブジェクト
        '戻値：インデックス
        '----------------------------------------------------------------------
        Public Function Add(ByVal value As CSnmpUser) As Integer
            ' Returns the zero-based position of the appended item; for example, the first Add on
            ' an empty list returns 0.
            Return (MyBase.List.Add(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コレクション内のオブジェクトを検索する
        '引数：value : 検索オブジェクト
        '戻値：インデックス
        '----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            ' The inner list matches with Object.Equals, not with the element's typed Equals
            ' overload, and returns -1 when nothing matches.
            Return (MyBase.List.IndexOf(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コレクション内の特定インデックスにオブジェクトを挿入する
        '引数：index : 適用インデックス
        '　　：value : 追加オブジェクト
        '戻値：なし
        '----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            ' Items at and after index shift up by one, and inserting at Count appends.
            MyBase.List.Insert(index, value)
        End Sub

        '----------------------------------------------------------------------
        '機能：コレクションから指定オブジェクトを削除する
        '引数：value : 削除オブジェクト
        '戻値：なし
        '----------------------------------------------------------------------
        Public Sub Remove(ByVal value As CSnmpUser)
            ' Matches the same way as IndexOf and removes only the first matching item.
            MyBase.List.Remove(value)
        End Sub

        '----------------------------------------------------------------------
        '機能：コレクション内に指定オブジェクトが存在するか
        '引数：value : 検索オブジェクト
        '戻値：判定(True / False)
        '----------------------------------------------------------------------
        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            ' Uses the same Object.Equals matching as IndexOf, so a separate CSnmpUser with equal
            ' contents is found only if CSnmpUser overrides Object.Equals.
            Return (MyBase.List.Contains(value))
        End Function

        '----------------------------------------------------------------------
        '機能：コピー生成
        '戻値：生成情報
        '----------------------------------------------------------------------
        Public Function Copy() As CUserList
            Dim objInfo As CUserList = New CUserList()
            Dim intIndex As Integer

            ' Each element is copied through CSnmpUser.Copy, so the result holds the copies in the
            ' same order; an empty list gives an empty copy.
            For intIndex = 0 To Count - 1
                objInfo.Add(Me(intIndex).Copy())
            Next

            Return (objInfo)
        End Function

        '----------------------------------------------------------------------
        '機能：内容比較
        '引数：objInfo : 比較対象
        '戻値：判定(True / False)
        '----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            Dim intIndex As Integer

            ' A Nothing argument counts as unequal rather than raising an error.
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' Differing counts end the check before any element is read, which also keeps the loop
            ' below inside objInfo's bounds.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            ' Elements are compared position by position, so [ReadWrite, ReadOnly] against
            ' [ReadOnly, ReadWrite] returns False.
            For intIndex = 0 To Me.Count - 1
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

        '----------------------------------------------------------------------
        '機能：AccessTypeをキーとしてコレクション内オブジェクトを検索し、該当オブジェクトを取得する
        '引数：_AccessType : AccessType
        '戻値：オブジェクト (該当時) / Nothing (非該当時)
        '----------------------------------------------------------------------
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            ' Uses an exact string comparison; the first entry whose AccessType equals the key is
            ' returned, and Nothing is returned when none does.
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).AccessType = _AccessType Then
                    Return (Me.Item(intIndex))
                End If
            Next
            Return (Nothing)
        End Function

        '----------------------------------------------------------------------
        '機能：AccessTypeをキーとしてコレクション内オブジェクトを検索し、該当オブジェクトのインデックスを取得する
        '引数：_AccessType : AccessType
        '戻値：オブジェクトのインデックス (該当時) / 0 (非該当時)
        '----------------------------------------------------------------------
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).AccessType = _AccessType Then
                    Return (intIndex)
                End If
            Next
            ' Returns -1, not 0, when no entry has the given AccessType, so callers must test for
            ' a negative result.
            Return (-1)
        End Function

        '----------------------------------------------------------------------
        '機能：リードライト,リードオンリーユーザーにパスワードが設定されているか
        '戻値：判定(True:設定されている / False:設定されていない)
        '----------------------------------------------------------------------
        Public Function IsSetPassword() As Boolean
            Dim objInfo As CSnmpUser
            ' The lookup result is used without a Nothing check, so this method needs the list to
            ' hold both a ReadWrite and a ReadOnly entry.
            objInfo = Me.GetItemByAccessType("ReadWrite")
            ' Or evaluates both flags. Either an auth or a privacy password on the ReadWrite user
            ' is enough for True, and in that case the ReadOnly user is not looked up.
            If objInfo.IsEnableAuthPassword Or objInfo.IsEnablePrivacyPassword Then
                Return (True)
            End If
            objInfo = Me.GetItemByAccessType("ReadOnly")
            If objInfo.IsEnableAuthPassword Or objInfo.IsEnablePrivacyPassword Then
                Return (True)
            End If
            ' Reached only when neither user has an auth or a privacy password enabled.
            Return (False)
        End Function
    End Class
End Namespace
