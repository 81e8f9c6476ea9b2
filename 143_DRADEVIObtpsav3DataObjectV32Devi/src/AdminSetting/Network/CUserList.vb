' A typed collection of SNMP users built on CollectionBase, whose inner List holds the entries.
' The typed members wrap that list. Copy and Equals work element by element in list order, and two
' lookups find the first user with a given access type. IsSetPassword uses that lookup to report
' whether the read-write or read-only user has either password enabled.
Option Explicit On
Option Strict On
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CUserList
        Inherits CollectionBase

        Public Sub New()
            'No Process.
        End Sub

        ''' <summary>
        ''' The inner list checks the index. Anything outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                Return CType(List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position of the new user, which is Count-1 after the add. No limit on the
        ''' number of entries is applied.
        ''' </summary>
        Public Function Add(ByVal value As CSnmpUser) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match entries through Equals(Object), so whether a
        ''' different instance with equal settings matches depends on CSnmpUser.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each user is duplicated through its own Copy and added in the same order, so indexes in
        ''' the copy match the source.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim objInfo As New CUserList
            Dim intLoopIndex As Integer
            For intLoopIndex = 0 To Count - 1
                objInfo.Add(Item(intLoopIndex).Copy)
            Next intLoopIndex
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False. Otherwise users are compared pair by pair at
        ''' the same index, so [A,B] against [B,A] fails at index 0.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            Dim intLoopIndex As Integer
            If objInfo Is Nothing Then
                Equals = False
            ElseIf Not objInfo.Count = Count Then
                Equals = False
            Else
                For intLoopIndex = 0 To Count - 1
                    If Not objInfo(intLoopIndex).Equals(Item(intLoopIndex)) Then
                        Equals = False
                        Exit Function
                    End If
                Next intLoopIndex
                Equals = True
            End If
        End Function

        ''' <summary>
        ''' Returns the first user whose AccessType equals the given text, or Nothing if there is
        ''' none. A later user with the same access type is never returned.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            Dim intLoopindex As Integer
            For intLoopindex = 0 To Count - 1
                If Item(intLoopindex).AccessType = _AccessType Then
                    GetItemByAccessType = Item(intLoopindex)
                    Exit Function
                End If
            Next intLoopindex
            Return Nothing
        End Function

        ''' <summary>
        ''' Runs the same scan but returns the position, or -1 when no user matches.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            Dim intLoopindex As Integer
            For intLoopindex = 0 To Count - 1
                If Item(intLoopindex).AccessType = _AccessType Then
                    GetIndexByAccessTypeIndex = intLoopindex
                    Exit Function
                End If
            Next intLoopindex
            Return -1
        End Function
        ''' <summary>
        '''機器にSNMPv3パスワードが設定されていればTrue
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            ' A missing "ReadWrite" or "ReadOnly" user counts as having no password set.
            Dim objInfo As CSnmpUser
            objInfo = GetItemByAccessType("ReadWrite")
            ' Or evaluates both password properties, while AndAlso skips them when no user was
            ' found.
            If Not objInfo Is Nothing AndAlso (objInfo.IsEnableAuthPassword Or objInfo.IsEnablePrivacyPassword) Then
                Return True
            Else
                ' Reached only when the read-write user is missing or has no password enabled. For
                ' example, a read-write user with no passwords plus a read-only user with an auth
                ' password gives True.
                objInfo = GetItemByAccessType("ReadOnly")
                If Not objInfo Is Nothing AndAlso (objInfo.IsEnableAuthPassword Or objInfo.IsEnablePrivacyPassword) Then
                    Return True
                End If
            End If
            Return False
        End Function

    End Class

End Namespace
