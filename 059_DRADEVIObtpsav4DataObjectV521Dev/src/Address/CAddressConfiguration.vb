' Holds three string settings, Support, MaxValue and UserEdit, each starting as an empty string,
' with Copy producing a new instance carrying the same three values and Equals comparing them one
' by one.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace Address

<XmlType(Namespace:="DataObjectV521.Device.Address")> _
Public Class CAddressConfiguration

    Private mySupport As String = ""
    Public Property Support() As String
        Get
            Return mySupport
        End Get
        Set(ByVal value As String)
            mySupport = value
        End Set
    End Property
    Private myMaxValue As String = ""
    Public Property MaxValue() As String
        Get
            Return myMaxValue
        End Get
        Set(ByVal value As String)
            myMaxValue = value
        End Set
    End Property
    Private myUserEdit As String = ""
    Public Property UserEdit() As String
        Get
            Return myUserEdit
        End Get
        Set(ByVal value As String)
            myUserEdit = value
        End Set
    End Property

    Public Function Copy() As CAddressConfiguration
        Dim objPastLoc As New CAddressConfiguration()
        With objPastLoc
            .Support = Me.Support
            .MaxValue = Me.MaxValue
            .UserEdit = Me.UserEdit
        End With
        Copy = objPastLoc
    End Function

    Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
        With objInfo
            ' Each value is compared with case-sensitive ordinal String.Equals, stopping at the
            ' first difference; objInfo must not be Nothing, and a Nothing value on this side
            ' would throw because Equals is called on it.
            If (Not Me.Support.Equals(.Support)) Then Return (False)
            If (Not Me.MaxValue.Equals(.MaxValue)) Then Return (False)
            If (Not Me.UserEdit.Equals(.UserEdit)) Then Return (False)
        End With
        Return (True)
    End Function
End Class
End Namespace
