' Combines the user, relay and bulletin board box lists with the box configuration information
' into one serializable object. Each part starts as a fresh instance, and the properties hand out
' and replace those references directly. Copy rebuilds the object from each part's own Copy.
' Equals compares the four parts in field order and returns False at the first difference.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Box

<XmlType(Namespace:="DataObjectV612.Device")> _
Public Class CDeviceBox

    '------------------------------------------------------------------------------------
    'private
    '------------------------------------------------------------------------------------
    Private myUserBoxList As New CUserBoxList
    Private myRelayBoxList As New CRelayBoxList
    Private myBulletinBoardBoxList As New CBulletinBoardBoxList
    Private myBoxConfigurationInfo As New CBoxConfigurationInfo

    '------------------------------------------------------------------------------------
    'public
    '------------------------------------------------------------------------------------
    ' (get/set)
    Public Property UserBoxList() As CUserBoxList
        Get
            Return (myUserBoxList)
        End Get
        Set(ByVal Value As CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return (myRelayBoxList)
        End Get
        Set(ByVal Value As CRelayBoxList)
            myRelayBoxList = Value
        End Set
    End Property
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return (myBulletinBoardBoxList)
        End Get
        Set(ByVal Value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
    End Property
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return (myBoxConfigurationInfo)
        End Get
        Set(ByVal Value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor; the fields already create every
    ''' list and the configuration.
    ''' </summary>
    Public Sub New()
        ' do nothing
    End Sub

    ''' <summary>
    ''' Each list and the configuration are replaced with their own Copy results, so the clone's
    ''' depth depends on those types.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim copydata As New CDeviceBox
        With copydata
            .UserBoxList = Me.UserBoxList.Copy
            .RelayBoxList = Me.RelayBoxList.Copy
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        Return copydata
    End Function

    ''' <summary>
    ''' compares the contents of the objects.
    ''' </summary>
    ''' <param name="objInfo">source object</param>
    ''' <returns>return value# True : ==  False : !=</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must not be Nothing; each part is read directly, and every part must be equal
        ' for the method to return True.
        With objInfo

            If (Me.UserBoxList.Equals(.UserBoxList) = False) Then
                Return False
            End If
            If (Me.RelayBoxList.Equals(.RelayBoxList) = False) Then
                Return False
            End If
            If (Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False) Then
                Return False
            End If
            If (Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
