' Keeps an ordered, typed list of SNMP user records on top of CollectionBase, serialized as
' UserList. The indexer, Add, Insert, Remove, IndexOf and Contains forward to the inner List and
' cast to CSnmpUser. Copy and Equals work element by element in index order. The lookup helpers
' search by AccessType and return the first match, and IsSetPassword builds on GetItemByAccessType
' to check the read-write and read-only users for a password flag.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Casts the stored object back to CSnmpUser. An index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser
            Get
                Return CType(List.Item(index), _
                       DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the user was appended, which equals Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser) As Integer
            Return List.Add(value)
        End Function

        Overloads Function IndexOf( _
                ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser) As Integer
            ' リストで指定された要素のインデックスを見つけます。
            Return List.IndexOf(value)
        End Function

        Public Sub Insert( _
        ByVal index As Integer, _
        ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser)
            ' リストのindex番目に新しい要素を挿入します
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser)
            ' 指定された要素をリストから削除します。
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser) As Boolean
            ' 指定された要素がリストの中に存在するか判断する
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element is duplicated through its own Copy, so the new list holds new user objects
        ''' rather than shared references.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim wkList As New CUserList()
            For i As Integer = 0 To Me.Count - 1
                wkList.Add(Me.Item(i).Copy)
            Next
            Return wkList
        End Function

        ''' <summary>
        ''' Order matters: the same users in a different order compare unequal. Each pair is checked
        ''' through the argument's element Equals, and the loop stops at the first mismatch.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CUserList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' 指定したアクセス種別を持つCSnmpUserオブジェクトを取得する
        ''' </summary>
        ''' <returns>CSnmpUser型 該当するCSnmpUserがない場合、Nothingを返す</returns>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CSnmpUser

            ' Linear scan in index order. When several users share an access type, the lowest
            ' index wins.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' 指定したアクセスタイプを保持するCSnmpUserオブジェクトのインデックスを取得します。
        ''' </summary>
        ''' <returns>該当するオブジェクトが見つからない場合は”0"を返します。<br/></returns>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            ' Example: with ReadOnly at index 0 and ReadWrite at index 1, "ReadWrite" gives 1,
            ' while both "ReadOnly" and an access type not in the list give 0.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' A missing "ReadWrite" or "ReadOnly" user is skipped. Or does not short-circuit, so both
        ''' password flags are read.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            ' ReadWrite is checked before ReadOnly, so the ReadOnly lookup runs only when the
            ' ReadWrite user is absent or has neither flag set.
            Dim objUser As Parameter.CSnmpUser = GetItemByAccessType("ReadWrite")
            If objUser IsNot Nothing AndAlso (objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword) Then
                Return True
            End If
            objUser = GetItemByAccessType("ReadOnly")
            If objUser IsNot Nothing AndAlso (objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword) Then
                Return True
            End If
            Return False
        End Function

    End Class
End Namespace
