' A typed collection of SNMP user entries built on CollectionBase. The Add, Insert, Remove,
' IndexOf and Contains wrappers take CSnmpUser values and forward them to the base list. Copy
' clones each entry through its own Copy, and Equals requires the same count and equal entries at
' each position. Lookups by AccessType scan from the start and take the first match, and
' IsSetPassword uses them to check the ReadWrite user and then the ReadOnly user.
Namespace AdminSetting.Network
    ''' <summary>
    ''' ユーザ設定リストコンポジットクラス
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="UserList")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase

        ''' <summary>コンストラクタ</summary>
        Sub New()
        End Sub

        ''' <summary>インデックス設定プロパティ</summary>
        ''' <param name="index">リストインデックス</param>
        ''' <value>ユーザ設定</value>
        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the base
                ' list.
                Return CType(List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal Value As Parameter.CSnmpUser)
                List(index) = Value
            End Set
        End Property

        ''' <summary>追加メソッド</summary>
        ''' <param name="value">追加オブジェクト</param>
        ''' <returns>リストインデックス</returns>
        Public Overloads Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>検索メソッド</summary>
        ''' <param name="value">検索オブジェクト</param>
        ''' <returns>リストインデックス</returns>
        Public Overloads Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            ' Matching goes through the base list, which calls Equals(Object) rather than a typed
            ' Equals overload. The result is -1 when the value is absent.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>挿入メソッド</summary>
        ''' <param name="index">リストインデックス</param>
        ''' <param name="value">追加オブジェクト</param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub

        ''' <summary>削除メソッド</summary>
        ''' <param name="value">削除オブジェクト</param>
        Public Overloads Sub Remove(ByVal value As Parameter.CSnmpUser)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>包括比較メソッド</summary>
        ''' <param name="value">比較オブジェクト</param>
        ''' <returns>True:含まれる False:含まれない</returns>
        Public Overloads Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>クローン生成メソッド</summary>
        ''' <returns>コピーされた自身のクローン</returns>
        Public Function Copy() As CUserList
            Dim objResultUserList As New CUserList
            Dim iIndex As Integer
            For iIndex = 0 To Count - 1
                ' Each entry is cloned with its own Copy, so the new list shares no user objects
                ' with this one. An empty list yields an empty copy.
                objResultUserList.Add(Me.Item(iIndex).Copy)
            Next

            Return objResultUserList
        End Function

        ''' <summary>同値比較メソッド</summary>
        ''' <param name="objInfo">設定情報格納クラスオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            Dim iIndex As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different sizes never match. For example, 2 entries against 3 return False
            ' before any element is compared.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For iIndex = 0 To Me.Count - 1
                ' Entries are compared position by position, so the same users in a different
                ' order count as unequal.
                If objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>AccessTypeをKeyとして該当するユーザー設定を取得する</summary>
        ''' <param name="_AccessType">AccessType</param>
        ''' <returns>該当する項目を返す</returns>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            Dim _ItemCounter As Int32 = 0
            For _ItemCounter = 0 To Count - 1
                ' The first entry with a matching AccessType is returned. When none matches, the
                ' method returns Nothing, and callers must check for it.
                If (Me.Item(_ItemCounter).AccessType = _AccessType) Then
                    Return Me.Item(_ItemCounter)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>AccessTypeをKeyとして該当するユーザー設定のインデックスを返す</summary>
        ''' <param name="_AccessType">AccessType</param>
        ''' <returns>該当するインデックスを返す</returns>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Int32
            Dim _ItemCounter As Int32 = 0
            For _ItemCounter = 0 To Count - 1
                If (Me.Item(_ItemCounter).AccessType = _AccessType) Then
                    Return _ItemCounter
                End If
            Next
            ' No match returns -1, the same result as IndexOf.
            Return -1
        End Function

        ''' <summary>認証パスワードの設定が有効か示す文字列を返す</summary>
        ''' <returns>True:有効</returns>
        Public Function IsSetPassword() As Boolean
            Dim objUser As Parameter.CSnmpUser
            ' A "ReadWrite" entry must exist. If it is missing, objUser is Nothing and reading its
            ' properties raises NullReferenceException. The same holds for "ReadOnly" below.
            objUser = Me.GetItemByAccessType("ReadWrite")
            ' Or evaluates both properties. An enabled authentication or privacy password on the
            ' ReadWrite user is enough to return True without looking at the ReadOnly user.
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            objUser = Me.GetItemByAccessType("ReadOnly")
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            Return False

        End Function

    End Class
End Namespace
