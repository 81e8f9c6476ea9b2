' Typed list of CSnmpUser entries built on CollectionBase, with lookups by access type. Copy and
' Equals work element by element, so order matters: the same users in a different order are not
' equal. IsSetPassword relies on the list holding a "ReadWrite" user and a "ReadOnly" user.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="UserList")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' DirectCast throws InvalidCastException if a stored element is not a CSnmpUser.
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return DirectCast(Me.List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                Me.List(index) = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Add(ByVal value As CSnmpUser) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSnmpUser)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Each element is replaced by the result of its own Copy, kept in the same order.
        ''' </summary>
        Public Overloads Function Copy() As CUserList
            Dim obj As New CUserList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                obj.Add(Me.Item(i).Copy)
            Next

            Return obj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise it compares position by
        ''' position through the other list's elements' Equals, so a Nothing entry there raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            Dim objTarget As CUserList = objInfo

            If objTarget Is Nothing Then Return False
            If objTarget.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objTarget.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function


        ''' <summary>
        ''' Returns the first user whose AccessType equals the argument, or Nothing when none
        ''' matches. The function below returns the index instead, with -1 for no match.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).AccessType = _AccessType) Then
                    Return Me.Item(i)
                End If
            Next

            Return Nothing
        End Function

        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).AccessType = _AccessType) Then
                    Return i
                End If
            Next

            Return -1
        End Function

        ''' <summary>
        ''' Returns True when the "ReadWrite" user, or else the "ReadOnly" user, has either password
        ''' flag set. Or does not short-circuit, so both flags are read. If a user that is reached
        ''' is missing, the lookup yields Nothing and the next property access throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            Dim objTarget As CSnmpUser

            objTarget = GetItemByAccessType("ReadWrite")
            If objTarget.IsEnableAuthPassword = True Or _
                objTarget.IsEnablePrivacyPassword = True Then
                Return True
            End If

            objTarget = GetItemByAccessType("ReadOnly")
            If objTarget.IsEnableAuthPassword = True Or _
                objTarget.IsEnablePrivacyPassword = True Then
                Return True
            End If

            Return False
        End Function

    End Class

End Namespace
