' Holds one domain list together with an on/off switch, stored as "On"/"Off" text for XML and
' exposed as a Boolean through IsEnable. A new instance starts switched off with an empty list.
' Copy duplicates the list through its own Copy, and Equals compares the switch text and then the
' lists position by position.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpDomain
        Private myEnable As String
        Private myDomainInfoList As CMailReceiveSmtpDomainInfoList

        Public Sub New()
            myEnable = "Off"
            myDomainInfoList = New CMailReceiveSmtpDomainInfoList
        End Sub

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property DomainInfoList() As CMailReceiveSmtpDomainInfoList
            Get
                Return myDomainInfoList
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainInfoList)
                myDomainInfoList = value
            End Set
        End Property

        Public Function Copy() As CMailReceiveSmtpDomain
            Dim tmp As New CMailReceiveSmtpDomain
            With tmp
                .Enable = Me.Enable
                .DomainInfoList = Me.DomainInfoList.Copy
            End With
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomain) As Boolean
            With CType(objInfo, CMailReceiveSmtpDomain)
                ' Enable is compared as ordinal text, so "On" and any other non-"Off" value differ
                ' here even though both read as enabled; objInfo must be non-Nothing, and a
                ' Nothing list on it compares unequal.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.DomainInfoList.Equals(.DomainInfoList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Only "Off" reads as False; the setter stores exactly "On" or "Off".
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
