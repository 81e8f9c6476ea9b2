' Keeps an ordered, typed list of Parameter.CSnmpUser entries on top of CollectionBase, serialized
' as UserList. The typed members pass straight to the inner IList, so CollectionBase rules apply:
' Nothing is rejected with ArgumentNullException, and a bad index raises
' ArgumentOutOfRangeException. Lookups by AccessType return the first matching user, and
' IsSetPassword uses that lookup to check the ReadWrite and ReadOnly users.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' Userリスト
    ''' </summary>
    ''' <remarks>CollectionBaseを使用</remarks>
    <XmlType(TypeName:="UserList")>
    Public Class CUserList
        Inherits System.Collections.CollectionBase

        Public Default Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                Return CType(Me.List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal value As Parameter.CSnmpUser)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException if value is not in the list, as CollectionBase does.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list by adding each element's own Copy in turn, so the result keeps the
        ''' same order and shares no CSnmpUser objects with this list.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim objInfo As New CUserList
            For index As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(index).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters: the same users in a different order give False. Each element comparison
        ''' calls Equals on objInfo's element, with this list's element as the argument.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For index As Integer = 0 To Me.Count - 1
                If Not objInfo(index).Equals(Me(index)) Then
                    Return False
                End If
            Next
            Return True
        End Function


        ''' <summary>
        ''' _AccessType と一致するUserの CSnmpUser を取得する
        ''' </summary>
        ''' <param name="_AccessType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For index As Integer = 0 To Count - 1
                ' String = follows the file's Option Compare, which is binary unless set
                ' otherwise, so matching is case-sensitive and stops at the first hit.
                If Me(index).AccessType = _AccessType Then
                    Return Me(index)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' _AccessType と一致するUserのindexを得る
        ''' </summary>
        ''' <param name="_AccessType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer

            For index As Integer = 0 To Count - 1
                If Me(index).AccessType = _AccessType Then
                    Return index
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' パスワードの設定の判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSetPassword() As Boolean
            ' A ReadWrite user must exist: if none is found, the With target is Nothing and
            ' reading its flags raises NullReferenceException. Or does not short-circuit, so both
            ' flags are read. If the ReadWrite user has either password, True is returned without
            ' looking up ReadOnly; otherwise a ReadOnly user must exist under the same rule.
            With GetItemByAccessType("ReadWrite")
                If .IsEnableAuthPassword Or .IsEnablePrivacyPassword Then
                    Return True
                End If
            End With
            With GetItemByAccessType("ReadOnly")
                If .IsEnableAuthPassword Or .IsEnablePrivacyPassword Then
                    Return True
                End If
            End With
            Return False
        End Function

    End Class
End Namespace
