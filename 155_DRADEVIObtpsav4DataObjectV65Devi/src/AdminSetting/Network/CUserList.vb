' Holds the SNMP users as a typed collection built on CollectionBase, whose List wrapper stores
' the items. The typed wrappers pass straight through to List, while Copy, Equals and the
' access-type lookups walk the items by index. IsSetPassword builds on GetItemByAccessType and
' expects both a "ReadWrite" and a "ReadOnly" user to be present.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <Xml.Serialization.XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase

#Region "プロパティ"
        ''' <summary>アイテム（CSnmpUser）を取得、設定します。</summary>
        ''' <remarks>インデクサです。</remarks>
        Public Default Property Item(index As Integer) As Parameter.CSnmpUser
            Get
                ' DirectCast requires the stored object to be a CSnmpUser; an index outside 0 to
                ' Count - 1 raises ArgumentOutOfRangeException from the underlying list.
                Return DirectCast(List(index), Parameter.CSnmpUser)
            End Get
            Set(value As Parameter.CSnmpUser)
                List(index) = value
            End Set
        End Property
#End Region

#Region "メソッド(Add,IndexOf,Insert,Remove,Contains,Copy,Equals)"
        ''' <summary>ユーザー情報の追加</summary>
        ''' <param name="value">追加するユーザー情報</param>
        Public Function Add(value As Parameter.CSnmpUser) As Integer
            ' Returns the new item's index, which is Count - 1 after the add. A Nothing value
            ' raises ArgumentNullException from CollectionBase's validation, while duplicates are
            ' accepted.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' オブジェクトを探し、IndexOf()のコレクション内位置を取得します。
        ''' </summary>
        Public Function IndexOf(value As Parameter.CSnmpUser) As Integer
            ' Matching uses Equals(Object), as ArrayList does, and the result is -1 when the user
            ' is absent.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定したインデックス位置にオブジェクトを挿入します。
        ''' </summary>
        Public Sub Insert(index As Integer, value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' ユーザー情報の削除
        ''' </summary>
        Public Sub Remove(value As Parameter.CSnmpUser)
            ' Removes only the first match and raises ArgumentException when the value is not in
            ' the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 特定のオブジェクトが含まれているかどうかを確認します。
        ''' </summary>
        Public Function Contains(value As Parameter.CSnmpUser) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CUserList
            Dim oClone As New CUserList()

            ' Each user goes through its own Copy and is appended in order, so the clone keeps the
            ' same positions.
            For i As Integer = 0 To Count - 1
                oClone.Add(Me.Item(i).Copy)
            Next

            Return oClone
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(objInfo As CUserList) As Boolean
            ' Order matters here. Lists [A, B] and [B, A] have equal counts but fail at index 0. A
            ' Nothing argument returns False instead of throwing.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1
                With objInfo
                    If Not .Item(i).Equals(Me.Item(i)) Then Return False
                End With
            Next
            Return True
        End Function
#End Region

#Region "Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser"
        ''' <summary>
        ''' リストの中からアクセスタイプに一致するインスタンスを返します
        ''' </summary>
        ''' <param name="_AccessType">検索するアクセスタイプ</param>
        ''' <returns>指定されたアクセスタイプに一致するユーザー情報</returns>
        Public Function GetItemByAccessType(_AccessType As String) As Parameter.CSnmpUser

            ' A linear scan that returns the first user whose AccessType matches, or Nothing; when
            ' access types are duplicated, later entries are never returned.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return DirectCast(List(i), Parameter.CSnmpUser)
                End If
            Next

            Return Nothing
        End Function
        Public Function GetIndexByAccessTypeIndex(_AccessType As String) As Integer

            ' Runs the same scan as GetItemByAccessType but returns the position, or -1 when no
            ' user matches.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next

            Return -1
        End Function
        ''' <summary>
        ''' 設定済みで使用できるユーザーがあるか確認
        ''' </summary>
        Public Function IsSetPassword() As Boolean

            ' The result is used without a Nothing check. A list with no "ReadWrite" user
            ' therefore always throws NullReferenceException, and a missing "ReadOnly" user throws
            ' only when the ReadWrite user has neither password enabled. Or does not
            ' short-circuit, so both password flags are read.
            Dim objSnmpUser As Parameter.CSnmpUser = GetItemByAccessType("ReadWrite")
            If (objSnmpUser.IsEnableAuthPassword = True) Or (objSnmpUser.IsEnablePrivacyPassword = True) Then
                Return True
            End If

            objSnmpUser = GetItemByAccessType("ReadOnly")
            If (objSnmpUser.IsEnableAuthPassword = True) Or (objSnmpUser.IsEnablePrivacyPassword = True) Then
                Return True
            End If
            Return False

        End Function
#End Region
    End Class
End Namespace
