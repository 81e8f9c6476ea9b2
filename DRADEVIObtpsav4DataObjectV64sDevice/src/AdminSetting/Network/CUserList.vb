' A typed collection of SNMP user objects built on CollectionBase and serialized under the type
' name UserList. The indexer and the list methods pass straight through to the base list and cast
' on the way out. Copy and Equals work element by element, and the lookup helpers find the first
' user whose AccessType matches. IsSetPassword uses that lookup to check the ReadWrite and
' ReadOnly users.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase
        ''' <summary>
        ''' The index must be from 0 to Count - 1; otherwise the base list throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                Return CType(List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal value As Parameter.CSnmpUser)
                List(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the position of the new item, which equals Count - 1 after the call.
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
#Region "Copy UserList"
        ''' <summary>
        ''' Each element is cloned through its own Copy, so the new list shares no user objects and
        ''' keeps the same order. A Nothing element would throw here.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim objInfo As New CUserList()
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function
#End Region
#Region "Equals UserList"
        ''' <summary>
        ''' Nothing or a different count gives False before any element is compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Elements are compared by index, so the same users in a different order make the
                ' lists unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
#Region "GetItemByAccessType"
        ''' <summary>
        ''' Returns the first match, or Nothing when no user has that AccessType.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For i As Integer = 0 To Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return Item(i)
                End If
            Next
            Return Nothing
        End Function
#End Region
#Region "get Index By Access Type"
        ''' <summary>
        ''' Returns the index of the first match only, even if later users share the AccessType.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next
            ' Returned when nothing matches, so it cannot be confused with a match at any index.
            Return -1
        End Function
#End Region
#Region "IsSetPassword"
        ''' <summary>
        ''' Both a ReadWrite user and a ReadOnly user must be present, because each lookup result is
        ''' used without a Nothing check. Or evaluates both flags. The result is True if either user
        ''' has either password enabled; for example, a ReadOnly user with only a privacy password
        ''' gives True.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            Dim user As Parameter.CSnmpUser
            user = Me.GetItemByAccessType("ReadWrite")
            If user.IsEnableAuthPassword Or user.IsEnablePrivacyPassword Then
                Return True
            End If
            user = Me.GetItemByAccessType("ReadOnly")
            If user.IsEnableAuthPassword Or user.IsEnablePrivacyPassword Then
                Return True
            End If
            Return False
        End Function
#End Region
    End Class
End Namespace
