' Holds the settings side of one device as four child objects: detail info, permanent setting,
' interface setting and network setting. All four are created on construction. Copy and the typed
' Equals walk the children in the same order, delegating to each child's own Copy and Equals.
' CDeviceData keeps one of these, and CDeviceData.WhatIsMyUnitType reads the unit text through
' PermanentSetting.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting

''' <summary>
''' Places the type in the "DataObjectV40.Device" XML namespace for XmlSerializer, matching the
''' other device data classes.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device")> _
Public Class CDeviceAdminSetting

#Region "Define"
    ''' <summary>
    ''' The four children start as new objects, so the getters do not return Nothing until a setter
    ''' assigns it.
    ''' </summary>
    Private myDeviceDetailInfo As New CDeviceDetailInfo() 'Device detail info 
    Private myPermanentSetting As New CDevicePermanentSetting() 'Permanent setting
    Private myInterfaceSetting As New CInterfaceSetting() 'Interface setting
    Private myNetworkSetting As New CDeviceNetworkSetting() 'Network setting

#End Region

#Region "Property"
    'Device detail info 
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal value As CDeviceDetailInfo)
            Me.myDeviceDetailInfo = value
        End Set
    End Property

    'Permanent setting
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return Me.myPermanentSetting
        End Get
        Set(ByVal value As CDevicePermanentSetting)
            Me.myPermanentSetting = value
        End Set
    End Property

    'Interface setting
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return Me.myInterfaceSetting
        End Get
        Set(ByVal value As CInterfaceSetting)
            Me.myInterfaceSetting = value
        End Set
    End Property

    'Network setting
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal value As CDeviceNetworkSetting)
            Me.myNetworkSetting = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Builds a new instance and sets each of its four children to the result of the matching child
    ''' Copy. A Nothing child on this instance throws NullReferenceException here.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim objInfo As New CDeviceAdminSetting()

        With objInfo
            'Device detail info 
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            'Permanent setting
            .PermanentSetting = Me.PermanentSetting.Copy()
            'Interface setting
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            'Network setting
            .NetworkSetting = Me.NetworkSetting.Copy()

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False at the first of the four children whose Equals fails, checked in declaration
    ''' order, and True when all match. objInfo and every child of this instance must be
    ''' non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            'Device detail info
            If Not Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) Then
                Return False
            End If
            'Permanent setting
            If Not Me.PermanentSetting.Equals(.PermanentSetting) Then
                Return False
            End If
            'Interface setting
            If Not Me.InterfaceSetting.Equals(.InterfaceSetting) Then
                Return False
            End If
            'Network setting
            If Not Me.NetworkSetting.Equals(.NetworkSetting) Then
                Return False
            End If


            ' All four child comparisons have passed at this point.
            Return True
        End With
    End Function

#End Region

End Class
