' Provides a typed list of CSnmpUser on top of CollectionBase. Its members forward to the inner
' List, and the indexer casts items back to CSnmpUser. Copy and Equals work element by element in
' index order. The search region finds users by their AccessType text, which IsSetPassword uses to
' look up the "ReadWrite" and "ReadOnly" entries.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CUserList
    Inherits CollectionBase
#Region "Property"
    ''' <summary>
    ''' CType throws InvalidCastException if the inner list holds something other than a CSnmpUser.
    ''' An index out of range throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CSnmpUser
        Get
            Return CType(List(index), CSnmpUser)
        End Get
        Set(ByVal Value As CSnmpUser)
            List(index) = Value
        End Set
    End Property
#End Region
#Region "Method"
    Public Function Add(ByVal value As CSnmpUser) As Integer
        Return (List.Add(value))
    End Function
    Public Function IndexOf(ByVal value As CSnmpUser) As Integer
        Return (List.IndexOf(value))
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CSnmpUser)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CSnmpUser) As Boolean
        Return (List.Contains(value))
    End Function
    ''' <summary>
    ''' Each element goes through CSnmpUser.Copy, and the results are added in the same order. An
    ''' empty list yields a new empty list.
    ''' </summary>
    Public Function Copy() As CUserList
        Dim Obj As New CUserList

        For i As Integer = 0 To Count - 1
            Obj.Add(Item(i).Copy)
        Next

        Return Obj
    End Function
    ''' <summary>
    ''' Order matters, so two lists holding the same users in different positions are unequal. The
    ''' count check runs first, which avoids indexing past the end of the shorter list.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False

        For Index As Integer = 0 To Count - 1
            If objInfo.Item(Index).Equals(Item(Index)) = False Then Return False
        Next

        Return True
    End Function
#End Region

#Region "検索メソッド"
    ''' <summary>
    ''' Returns the first match in index order, so when AccessType values repeat, later users are
    ''' never returned. Returns Nothing when no user matches or the list is empty.
    ''' </summary>
    Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
        For i As Integer = 0 To Count - 1
            If Item(i).AccessType = _AccessType Then
                Return Item(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' A missing "ReadWrite" or "ReadOnly" user counts as having no password set. True when
    ''' either user has an auth or privacy password enabled.
    ''' </summary>
    Public Function IsSetPassword() As Boolean
        ' Or evaluates both password flags, while AndAlso skips them entirely when no user of that
        ' type exists.
        Dim CSnmpUserInfo As CSnmpUser = GetItemByAccessType("ReadWrite")
        If Not CSnmpUserInfo Is Nothing AndAlso (CSnmpUserInfo.IsEnableAuthPassword Or _
            CSnmpUserInfo.IsEnablePrivacyPassword) Then
            Return True
        End If

        CSnmpUserInfo = GetItemByAccessType("ReadOnly")
        If Not CSnmpUserInfo Is Nothing AndAlso (CSnmpUserInfo.IsEnableAuthPassword Or _
            CSnmpUserInfo.IsEnablePrivacyPassword) Then
            Return True
        End If
        Return False
    End Function
#End Region

End Class
End Namespace
