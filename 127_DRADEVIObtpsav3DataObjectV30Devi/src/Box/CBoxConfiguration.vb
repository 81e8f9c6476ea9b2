' Groups three box count settings, one each for relay, user and bulletin board boxes, and copies
' or compares them as a unit. New creates all three so that Copy and Equals can dereference them.
' Storing Nothing through a setter makes those calls throw NullReferenceException.
Imports System
Imports System.Xml.Serialization

Namespace Box
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CBoxConfiguration

#Region "Member Variable"
    Private myRelay As CBoxConfigurationSetting
    Private myUser As CBoxConfigurationSetting
    Private myBulletinBoard As CBoxConfigurationSetting
#End Region

#Region "Property"

    Public Property Relay() As CBoxConfigurationSetting
        Get
            Return myRelay
        End Get
        Set(ByVal Value As CBoxConfigurationSetting)
            myRelay = Value
        End Set
    End Property

    Public Property User() As CBoxConfigurationSetting
        Get
            Return myUser
        End Get
        Set(ByVal Value As CBoxConfigurationSetting)
            myUser = Value
        End Set
    End Property

    Public Property BulletinBoard() As CBoxConfigurationSetting
        Get
            Return myBulletinBoard
        End Get
        Set(ByVal Value As CBoxConfigurationSetting)
            myBulletinBoard = Value
        End Set
    End Property

#End Region

#Region "New()"
    Public Sub New()
        myRelay = New CBoxConfigurationSetting
        myUser = New CBoxConfigurationSetting
        myBulletinBoard = New CBoxConfigurationSetting
    End Sub

#End Region

    ''' <summary>
    ''' Each setting is copied through its own Copy, so the result shares no setting objects with
    ''' this instance and can be changed independently.
    ''' </summary>
    Public Function Copy() As CBoxConfiguration
        Dim objCopy As New CBoxConfiguration
        With objCopy
            .Relay = Relay.Copy
            .User = User.Copy
            .BulletinBoard = BulletinBoard.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Returns False at the first setting that differs, checking Relay, then User, then
    ''' BulletinBoard.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
        With objInfo
            If Not Me.Relay.Equals(.Relay) Then Return False
            If Not Me.User.Equals(.User) Then Return False
            If Not Me.BulletinBoard.Equals(.BulletinBoard) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
