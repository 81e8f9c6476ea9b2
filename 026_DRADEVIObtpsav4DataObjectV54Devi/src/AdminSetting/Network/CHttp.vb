' Holds the HTTP settings, serialized as Http: an enable switch kept as text, a port list and a
' WebDAV server block, all created by the constructor. Copy rebuilds the two nested objects
' through their own Copy methods and shares the Enable string. Equals compares the three members
' in order and returns False at the first mismatch.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="Http")> _
    Public Class CHttp

#Region "Member Valiable"
        Private myEnable As String
        Private myPortList As CPortList
        Private myWebDavServerSetting As CWebDavServerSetting

#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property PortList() As CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal value As CPortList)
                myPortList = value
            End Set
        End Property

        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal value As CWebDavServerSetting)
                myWebDavServerSetting = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            ' Starts as the text False, not a Boolean. Equals compares it with String.Equals,
            ' which is ordinal, so a stored value of false would not match.
            myEnable = "False"
            myPortList = New CPortList
            myWebDavServerSetting = New CWebDavServerSetting
        End Sub
#End Region

        Public Function Copy() As CHttp
            Dim [myClass] As New CHttp

            With [myClass]
                .Enable = Enable
                .PortList = PortList.Copy()
                ' CWebDavServerSetting.Copy keeps the counter-password write flag but leaves
                ' ReinputPass at its empty default.
                .WebDavServerSetting = WebDavServerSetting.Copy()
            End With

            Return [myClass]

        End Function

        Public Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                ' objInfo and all three members on this instance must be non-Nothing, because each
                ' check calls a method on them.
                If Enable.Equals(.Enable) = False Then Return False
                If PortList.Equals(.PortList) = False Then Return False
                If WebDavServerSetting.Equals(.WebDavServerSetting) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
