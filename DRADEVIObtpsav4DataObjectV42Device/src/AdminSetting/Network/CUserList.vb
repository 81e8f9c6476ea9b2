' A typed collection of CSnmpUser objects built on CollectionBase and serialized as the UserList
' element. The typed members pass straight through to the inner List. Copy and Equals work item by
' item in index order, and the lookup helpers find the first user with a given AccessType.
' IsSetPassword uses that lookup to check the ReadWrite user and then the ReadOnly user for an
' enabled password.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ' nodeName = "UserList"
    ' return match xpath: "/p:PageScopeWebServices/p:AdminSetting/p:Network/p:UserList"

    <XmlType("UserList")> _
    Public Class CUserList
        Inherits CollectionBase

        ''' <summary>
        ''' Indexes are zero-based. An out-of-range index raises ArgumentOutOfRangeException from
        ''' the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                Return CType(List.Item(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal value As Parameter.CSnmpUser)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item. Neither the count nor duplicate entries
        ''' are limited.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CUserList

            Dim objInfo As New CUserList
            ' Each user goes through CSnmpUser.Copy and is added in the same index order as the
            ' source.
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Item(i).Copy())
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 各項目値比較処理
        ''' </summary>		
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            ' A Nothing argument or a different count returns False immediately, so two empty
            ' lists compare equal.
            If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' The comparison is by position: the same users in a different order compare
                ' unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True

        End Function

        ''' <summary>
        ''' Only the first match is returned, so later users with the same AccessType are never
        ''' reached. VB = treats Nothing like "", so passing Nothing matches a user whose AccessType
        ''' is empty.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next

            Return Nothing
        End Function

        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next
            ' Returned when no user matches, which includes an empty list.
            Return -1
        End Function

        Public Function IsSetPassword() As Boolean

            ' The local item hides the default Item property inside this method.
            Dim item As Parameter.CSnmpUser
            ' ReadWrite is checked first. Or evaluates both password flags and is True if either
            ' is set.
            item = Me.GetItemByAccessType("ReadWrite")
            If item IsNot Nothing AndAlso (item.IsEnableAuthPassword Or item.IsEnablePrivacyPassword) Then
                Return True
            End If

            ' Example: with no ReadWrite user and a ReadOnly user whose auth password alone is
            ' enabled, the first check is skipped and this one returns True.
            item = Me.GetItemByAccessType("ReadOnly")

            If item IsNot Nothing AndAlso (item.IsEnableAuthPassword Or item.IsEnablePrivacyPassword) Then
                Return True
            End If

            ' Also reached on an empty list, since both lookups then return Nothing.
            Return False
        End Function

    End Class

End Namespace
