' Defines the top-level device containers. CDeviceData groups authentication, address,
' admin-setting and box sections; CDeviceAdminSetting and CDeviceBox each group four sub-records;
' CDeviceVersionInf groups two version records. Each class creates its children with New at field
' initialization, so a new instance has every section present until a setter replaces one. Copy
' and Equals work by calling the same-named method on each child in declaration order, so their
' depth is whatever those child methods implement. WhatIsMyUnitType adds the one extra behaviour:
' it turns the panel's unit string into a UnitType value.
#Region "CDeviceAdminSetting"
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CDeviceAdminSetting

    ''' <summary>
    ''' All four sections exist from construction, which Copy, Equals and WhatIsMyUnitType rely on.
    ''' </summary>
    Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As New AdminSetting.CInterfaceSetting
    Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting

#Region "Property"
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            DeviceDetailInfo = myDeviceDetailInfo
        End Get
        Set(ByVal value As AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = value
        End Set
    End Property

    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            PermanentSetting = myPermanentSetting
        End Get
        Set(ByVal value As AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = value
        End Set
    End Property

    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            InterfaceSetting = myInterfaceSetting
        End Get
        Set(ByVal value As AdminSetting.CInterfaceSetting)
            myInterfaceSetting = value
        End Set
    End Property

    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            NetworkSetting = myNetworkSetting
        End Get
        Set(ByVal value As AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ' New関数
    Public Sub New()
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Calls each section's Copy in order. A section set to Nothing throws at its call, and because
    ''' objInfo is local, no half-built clone reaches the caller.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim objInfo As New CDeviceAdminSetting
        With objInfo
            .DeviceDetailInfo = DeviceDetailInfo.Copy()
            .PermanentSetting = PermanentSetting.Copy()
            .InterfaceSetting = InterfaceSetting.Copy()
            .NetworkSetting = NetworkSetting.Copy()
        End With
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Compares the sections in declaration order and returns False at the first one whose Equals
    ''' fails. A Nothing argument throws at the first member read.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            If Not DeviceDetailInfo.Equals(.DeviceDetailInfo) Then
                Equals = False
                Exit Function
            End If

            If Not PermanentSetting.Equals(.PermanentSetting) Then
                Equals = False
                Exit Function
            End If

            If Not InterfaceSetting.Equals(.InterfaceSetting) Then
                Equals = False
                Exit Function
            End If

            If Not NetworkSetting.Equals(.NetworkSetting) Then
                Equals = False
                Exit Function
            End If

        End With
        Return True
    End Function
#End Region

End Class
#End Region

#Region "CDeviceBox"
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CDeviceBox

    ''' <summary>
    ''' The three box lists and the configuration record start as new empty instances.
    ''' </summary>
    Private myUserBoxList As New Box.CUserBoxList
    Private myRelayBoxList As New Box.CRelayBoxList
    Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList
    Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo

#Region "Property"
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            UserBoxList = myUserBoxList
        End Get
        Set(ByVal value As Box.CUserBoxList)
            myUserBoxList = value
        End Set
    End Property

    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            RelayBoxList = myRelayBoxList
        End Get
        Set(ByVal value As Box.CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property

    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            BulletinBoardBoxList = myBulletinBoardBoxList
        End Get
        Set(ByVal value As Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property

    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            BoxConfigurationInfo = myBoxConfigurationInfo
        End Get
        Set(ByVal value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ' New関数
    Public Sub New()
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Relies on each box list's own Copy to decide how its entries are duplicated.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim objInfo As New CDeviceBox
        With objInfo
            .UserBoxList = UserBoxList.Copy()
            .RelayBoxList = RelayBoxList.Copy()
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy()
        End With
        Copy = objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            ' UserBoxList is compared first; the later lists are examined only if it matches.
            If Not UserBoxList.Equals(.UserBoxList) Then
                Equals = False
                Exit Function
            End If

            If Not RelayBoxList.Equals(.RelayBoxList) Then
                Equals = False
                Exit Function
            End If

            If Not BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then
                Equals = False
                Exit Function
            End If

            If Not BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then
                Equals = False
                Exit Function
            End If

        End With
        Return True
    End Function
#End Region

End Class
#End Region

#Region "CDeviceData"
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' The root's four sections, each created eagerly so Copy and Equals can run on a new
    ''' CDeviceData.
    ''' </summary>
    Private myAuthentication As New CAuthentication
    Private myAddress As New CAddress
    Private myDeviceAdminSetting As New CDeviceAdminSetting
    Private myDeviceBox As New CDeviceBox

#Region "Property"
    Public Property Authentication() As CAuthentication
        Get
            Authentication = myAuthentication
        End Get
        Set(ByVal value As CAuthentication)
            myAuthentication = value
        End Set
    End Property

    Public Property Address() As CAddress
        Get
            Address = myAddress
        End Get
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
    End Property

    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            DeviceAdminSetting = myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            myDeviceAdminSetting = value
        End Set
    End Property

    Public Property DeviceBox() As CDeviceBox
        Get
            DeviceBox = myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ' New関数
    Public Sub New()
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' The root clone: each section is copied through its own Copy, which for admin settings and
    ''' boxes recurses through the classes above.
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim objInfo As New CDeviceData
        With objInfo
            .Authentication = Authentication.Copy()
            .Address = Address.Copy()
            .DeviceAdminSetting = DeviceAdminSetting.Copy()
            .DeviceBox = DeviceBox.Copy()
        End With
        Copy = objInfo
    End Function
    ''' <summary>
    ''' Authentication is checked first and DeviceBox last; the first unequal section ends the
    ''' comparison.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo
            If Not Authentication.Equals(.Authentication) Then
                Equals = False
                Exit Function
            End If

            If Not Address.Equals(.Address) Then
                Equals = False
                Exit Function
            End If

            If Not DeviceAdminSetting.Equals(.DeviceAdminSetting) Then
                Equals = False
                Exit Function
            End If

            If Not DeviceBox.Equals(.DeviceBox) Then
                Equals = False
                Exit Function
            End If

        End With
        Return True
    End Function

    ''' <summary>
    ''' Maps the panel's Unit text to a UnitType. For example, "Inch" gives Inch, while "mm" or an
    ''' empty or unset unit falls through to Metric.
    ''' </summary>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        ' Reads the field rather than the property, and goes through PermanentSetting.Panel, so a
        ' Nothing anywhere along that chain throws NullReferenceException.
        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric" : Return Common.CEnumDefine.UnitType.Metric
            Case "Inch" : Return Common.CEnumDefine.UnitType.Inch
            Case "InchFraction" : Return Common.CEnumDefine.UnitType.InchFraction
            ' Metric is the default for any text not matched above, so this method never reports
            ' an unknown unit.
            Case Else : Return Common.CEnumDefine.UnitType.Metric
        End Select
    End Function
#End Region

End Class
#End Region

#Region "CDeviceVersionInf"
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CDeviceVersionInf
    ''' <summary>
    ''' Both version records are built eagerly, like the other containers in this file.
    ''' </summary>
    Private myMIBVersionInf As New Version.CMibVersionInf
    Private myOpenApiVersionInf As New Version.COpenAPIVersionInf

#Region "Property"
    Public Property MIBVersionInf() As Version.CMibVersionInf
        Get
            MIBVersionInf = myMIBVersionInf
        End Get
        Set(ByVal value As Version.CMibVersionInf)
            myMIBVersionInf = value
        End Set
    End Property

    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
        Get
            OpenApiVersionInf = myOpenApiVersionInf
        End Get
        Set(ByVal value As Version.COpenAPIVersionInf)
            myOpenApiVersionInf = value
        End Set
    End Property

#End Region

#Region "Constructor"
    ' New関数
    Public Sub New()

    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' Clones the two version records through their own Copy methods; a Nothing member throws.
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim objInfo As New CDeviceVersionInf
        With objInfo
            .MIBVersionInf = MIBVersionInf.Copy()
            .OpenApiVersionInf = OpenApiVersionInf.Copy()
        End With
        Copy = objInfo
    End Function
#End Region

#Region "Equals"
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            ' The MIB version is compared first, and the OpenAPI version only when it matched.
            If Not MIBVersionInf.Equals(.MIBVersionInf) Then
                Equals = False
                Exit Function
            End If

            If Not OpenApiVersionInf.Equals(.OpenApiVersionInf) Then
                Equals = False
                Exit Function
            End If

        End With
        Return True
    End Function
#End Region
End Class
#End Region
