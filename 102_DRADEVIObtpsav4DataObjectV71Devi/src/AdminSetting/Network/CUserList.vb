' A typed list of SNMP user entries built on CollectionBase, so its untyped storage is reached
' only through these CSnmpUser-typed members. Besides the list operations, it deep-copies,
' compares position by position, and finds entries by access-type text. It also reports whether
' the "ReadWrite" or "ReadOnly" user has a password enabled.
Imports System.Xml.Serialization
Imports System.Collections.CollectionBase

Namespace AdminSetting.Network
    <XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                ' The cast is to CSnmpUser. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal Value As Parameter.CSnmpUser)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer

            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer

            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' index may range from 0 to Count, and inserting at Count appends.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)

            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CSnmpUser)

            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean

            Return (List.Contains(value))
        End Function

        Public Function Copy() As CUserList
            Dim objAns As New CUserList
            For i As Integer = 0 To Count - 1 Step 1
                ' Each user is cloned through its own Copy, in the same order. A Nothing entry
                ' makes this throw NullReferenceException.
                objAns.Add(Item(i).Copy)
            Next

            Return objAns
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' A null argument or a different count returns False. The check is order-sensitive:
            ' lists holding [A, B] and [B, A] are unequal.
            If objInfo.Count <> Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1 Step 1
                ' Equals is called on the other list's item, so that item's type decides the
                ' comparison.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For i As Integer = 0 To Count - 1 Step 1
                ' Returns the first entry whose AccessType matches exactly, or Nothing if none
                ' does.
                If Item(i).AccessType = _AccessType Then
                    Return Item(i)
                End If
            Next
            Return Nothing
        End Function

        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Count - 1 Step 1
                If Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next
            ' Returns -1 when no entry has that access type.
            Return -1
        End Function

        ''' <summary>管理パスワードがセットされているか調べる</summary>
        ''' <returns>True:いずれかがセットされている Falseすべてなにもセットされてらいない</returns>
        Function IsSetPassword() As Boolean
            Dim objItem As Parameter.CSnmpUser

            ' Both the "ReadWrite" and "ReadOnly" entries must exist. If either lookup returns
            ' Nothing, the property access throws NullReferenceException. Or, unlike OrElse,
            ' evaluates both flags.
            objItem = GetItemByAccessType("ReadWrite")
            If objItem.IsEnableAuthPassword Or objItem.IsEnablePrivacyPassword Then
                Return True
            End If

            objItem = GetItemByAccessType("ReadOnly")
            If objItem.IsEnableAuthPassword Or objItem.IsEnablePrivacyPassword Then
                Return True
            End If
            Return False
        End Function

    End Class

End Namespace
