' Device data objects for XML serialization: CDeviceData gathers authentication, address, admin
' settings and boxes, CDeviceAdminInfo and CDeviceVersionInf stand beside it, and the Common
' namespace holds small leaf classes whose values are strings. Every class follows one pattern:
' each property starts as a new instance or an empty string, Copy builds a new object by filling
' each property from that property's own Copy, and a typed Equals overload walks the properties in
' declaration order and stops at the first difference. Copy and Equals recurse down the same tree,
' so a property added to a class must also be added to both methods. If it is left out, copies
' drop it and comparisons ignore it. CDeviceData also maps the panel unit string in its admin
' settings to a unit enum.
Option Compare Binary
Option Strict On
Option Explicit On
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Version
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

''' <summary>
'''  Config Settings
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device")>
Public Class CDeviceAdminInfo
#Region "Constructor Method"
    ''' <summary>
    ''' The empty public parameterless constructor is what XmlSerializer needs to create the object
    ''' while reading XML. It does no setup because every property already gets a new child instance
    ''' from its initializer.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy Method"
    ''' <summary>
    ''' copy method
    ''' </summary>
    ''' <returns>CDeviceAdminInfo</returns>
    Public Function Copy() As CDeviceAdminInfo
        ' Builds a new instance and assigns to each of the nine properties the value returned by
        ' that property's Copy, so the result does not hold this object's child references
        ' directly. If any property has been set to Nothing, its Copy call raises
        ' NullReferenceException before the new object is returned.
        Dim obj As New CDeviceAdminInfo
        obj.StatusInfo = Me.StatusInfo.Copy
        obj.CounterInfo = Me.CounterInfo.Copy
        obj.StorageInf = Me.StorageInf.Copy
        obj.TbsCertificateInf = Me.TbsCertificateInf.Copy
        obj.ConsumableList = Me.ConsumableList.Copy
        obj.DevicePartStatus = Me.DevicePartStatus.Copy
        obj.EnableFunctionInfo = Me.EnableFunctionInfo.Copy
        obj.EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
        obj.ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy
        Return obj
    End Function

    ''' <summary>
    ''' equals method
    ''' </summary>
    ''' <returns>True:same objs,False:not same objs</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' Compares the nine children in the same order as Copy and returns False at the first
        ' child whose Equals reports a difference, so later children are not examined. A Nothing
        ' argument raises NullReferenceException at the first member access inside the With block.
        ' Because this is an Overloads of Equals(CDeviceAdminInfo), it is chosen only when the
        ' argument's static type is this class. A call through an Object-typed reference, or from
        ' a collection, binds to Object.Equals instead.
        With objInfo
            If Not Me.StatusInfo.Equals(.StatusInfo) Then
                Return False
            End If
            If Not Me.CounterInfo.Equals(.CounterInfo) Then
                Return False
            End If
            If Not Me.StorageInf.Equals(.StorageInf) Then
                Return False
            End If
            If Not Me.TbsCertificateInf.Equals(.TbsCertificateInf) Then
                Return False
            End If
            If Not Me.ConsumableList.Equals(.ConsumableList) Then
                Return False
            End If
            If Not Me.DevicePartStatus.Equals(.DevicePartStatus) Then
                Return False
            End If
            If Not Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) Then
                Return False
            End If
            If Not Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) Then
                Return False
            End If
            If Not Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) Then
                Return False
            End If
        End With

        ' Reached only when every child comparison above succeeded.
        Return True
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Device Status Info.
    ''' </summary>
    ''' <value>StatusInfo</value>
    ''' <returns>StatusInfo</returns>
    Public Property StatusInfo() As CDeviceStatusInfo = New CDeviceStatusInfo

    ''' <summary>
    ''' Device Counter Info.
    ''' </summary>
    ''' <value>CounterInfo</value>
    ''' <returns>CounterInfo</returns>
    Public Property CounterInfo() As CDeviceCounterInfo = New CDeviceCounterInfo

    ''' <summary>
    ''' Device Storage Infomation.
    ''' </summary>
    ''' <value>StorageInf</value>
    ''' <returns>StorageInf</returns>
    Public Property StorageInf() As CStorageInf = New CStorageInf

    ''' <summary>
    ''' TBS Certificate Infomation.
    ''' </summary>
    ''' <value>TbsCertificateInf</value>
    ''' <returns>TbsCertificateInf</returns>
    Public Property TbsCertificateInf() As CTbsCertificateInf = New CTbsCertificateInf

    ''' <summary>
    ''' Toner/Paper Level Info.
    ''' </summary>
    ''' <value>ConsumableList</value>
    ''' <returns>ConsumableList</returns>
    Public Property ConsumableList() As CConsumableList = New CConsumableList

    ''' <summary>
    ''' Device Part status
    ''' </summary>
    ''' <value>DevicePartStatus</value>
    ''' <returns>DevicePartStatus</returns>
    Public Property DevicePartStatus() As CDevicePartStatus = New CDevicePartStatus

    ''' <summary>
    ''' Enable Function Information
    ''' </summary>
    ''' <value>EnableFunctionInfo</value>
    ''' <returns>EnableFunctionInfo</returns>
    Public Property EnableFunctionInfo() As CEnableFunctionInfo = New CEnableFunctionInfo

    ''' <summary>
    ''' Enable Function Information
    ''' </summary>
    ''' <value>EnableFunctionInfo2</value>
    ''' <returns>EnableFunctionInfo2</returns>
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2 = New CEnableFunctionInfo2

    ''' <summary>
    ''' External Certificate Info List
    ''' </summary>
    ''' <value>ExternalCertificateInfoList</value>
    ''' <returns>ExternalCertificateInfoList</returns>
    Public Property ExternalCertificateInfoList() As CExternalCertificateInfoList = New CExternalCertificateInfoList

#End Region

End Class

''' <summary>
''' Config Settings
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device")>
Public Class CDeviceAdminSetting

#Region "Constructor Method"
    ''' <summary>
    ''' Parameterless constructor for XmlSerializer. All four settings groups are created by their
    ''' property initializers.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy Method"
    ''' <summary>
    ''' copy method
    ''' </summary>
    ''' <returns>CDeviceAdminSetting</returns>
    Public Function Copy() As CDeviceAdminSetting
        ' Same copy pattern for the four settings groups. PermanentSetting is copied along with
        ' the rest, so a copied CDeviceData keeps the panel unit string that WhatIsMyUnitType
        ' reads.
        Dim obj As New CDeviceAdminSetting
        obj.DeviceDetailInfo = Me.DeviceDetailInfo.Copy
        obj.PermanentSetting = Me.PermanentSetting.Copy
        obj.InterfaceSetting = Me.InterfaceSetting.Copy
        obj.NetworkSetting = Me.NetworkSetting.Copy
        Return obj
    End Function

    ''' <summary>
    ''' equals method
    ''' </summary>
    ''' <returns>True:same objs,False:not same objs</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' Member-wise comparison in the order detail, permanent, interface, network. It returns
        ' False on the first mismatch, and an argument of Nothing raises NullReferenceException.
        With objInfo
            If Not Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) Then
                Return False
            End If
            If Not Me.PermanentSetting.Equals(.PermanentSetting) Then
                Return False
            End If
            If Not Me.InterfaceSetting.Equals(.InterfaceSetting) Then
                Return False
            End If
            If Not Me.NetworkSetting.Equals(.NetworkSetting) Then
                Return False
            End If
        End With

        ' All four settings groups matched.
        Return True
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Detail of Device
    ''' </summary>
    ''' <value>DeviceDetailInfo</value>
    ''' <returns>DeviceDetailInfo</returns>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo = New CDeviceDetailInfo

    ''' <summary>
    ''' Permanent Setting
    ''' </summary>
    ''' <value>PermanentSetting</value>
    ''' <returns>PermanentSetting</returns>
    Public Property PermanentSetting() As CDevicePermanentSetting = New CDevicePermanentSetting

    ''' <summary>
    ''' Interface Setting
    ''' </summary>
    ''' <value>InterfaceSetting</value>
    ''' <returns>InterfaceSetting</returns>
    Public Property InterfaceSetting() As CInterfaceSetting = New CInterfaceSetting

    ''' <summary>
    ''' Network Setting
    ''' </summary>
    ''' <value>NetworkSetting</value>
    ''' <returns>NetworkSetting</returns>
    Public Property NetworkSetting() As CDeviceNetworkSetting = New CDeviceNetworkSetting

#End Region
End Class

''' <summary>
''' Box Infomation
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device")>
Public Class CDeviceBox

#Region "Constructor Method"
    Public Sub New()
    End Sub
#End Region

#Region "Copy Method"
    ''' <summary>
    ''' copy method
    ''' </summary>
    ''' <returns>CDeviceBox</returns>
    Public Function Copy() As CDeviceBox
        ' Copies the three box lists and the box configuration through their own Copy methods. A
        ' property holding Nothing makes this throw instead of producing a partial copy.
        Dim obj As New CDeviceBox
        obj.UserBoxList = Me.UserBoxList.Copy
        obj.RelayBoxList = Me.RelayBoxList.Copy
        obj.BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
        obj.BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        Return obj
    End Function

    ''' <summary>
    ''' equals method
    ''' </summary>
    ''' <returns>True:same objs,False:not same objs</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' Compares user, relay and bulletin board lists and then the configuration, stopping at
        ' the first difference. How strictly each list is compared is decided by that list type's
        ' own Equals.
        With objInfo
            If Not Me.UserBoxList.Equals(.UserBoxList) Then
                Return False
            End If
            If Not Me.RelayBoxList.Equals(.RelayBoxList) Then
                Return False
            End If
            If Not Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then
                Return False
            End If
            If Not Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then
                Return False
            End If
        End With

        ' Every box list and the configuration matched.
        Return True
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' UserBox Configuration
    ''' </summary>
    ''' <value>UserBoxList</value>
    ''' <returns>UserBoxList</returns>
    Public Property UserBoxList() As CUserBoxList = New CUserBoxList

    ''' <summary>
    ''' RelayBox Configuration
    ''' </summary>
    ''' <value>RelayBoxList</value>
    ''' <returns>RelayBoxList</returns>
    Public Property RelayBoxList() As CRelayBoxList = New CRelayBoxList

    ''' <summary>
    ''' Bulletin Board Box Configuration
    ''' </summary>
    ''' <value>BulletinBoardBoxList</value>
    ''' <returns>BulletinBoardBoxList</returns>
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList = New CBulletinBoardBoxList

    ''' <summary>
    ''' Box Configuration Info
    ''' </summary>
    ''' <value>BoxConfigurationInfo</value>
    ''' <returns>BoxConfigurationInfo</returns>
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo = New CBoxConfigurationInfo

#End Region

End Class

''' <summary>
''' Profile data
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device")>
Public Class CDeviceData

#Region "Constructor Method"
    Public Sub New()
    End Sub
#End Region

#Region "Copy Method"
    ''' <summary>
    ''' copy method
    ''' </summary>
    ''' <returns>CDeviceData</returns>
    Public Function Copy() As CDeviceData
        ' Assigning DeviceAdminSetting.Copy goes through the property, which reads and writes the
        ' private backing field. The copy's WhatIsMyUnitType therefore sees the copied settings,
        ' not the original ones.
        Dim obj As New CDeviceData
        obj.Authentication = Me.Authentication.Copy
        obj.Address = Me.Address.Copy
        obj.DeviceAdminSetting = Me.DeviceAdminSetting.Copy
        obj.DeviceBox = Me.DeviceBox.Copy
        Return obj
    End Function

    ''' <summary>
    ''' equals method
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' Compares authentication, address, admin settings and boxes in that order and returns
        ' False as soon as one differs. Two objects are equal only when all four children report
        ' equality.
        With objInfo
            If Not Me.Authentication.Equals(.Authentication) Then
                Return False
            End If

            If Not Me.Address.Equals(.Address) Then
                Return False
            End If

            If Not Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) Then
                Return False
            End If

            If Not Me.DeviceBox.Equals(.DeviceBox) Then
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Derives the unit enum from the panel unit text in the admin settings. It does not store the
    ''' result, so it always reflects the current DeviceAdminSetting. If DeviceAdminSetting,
    ''' PermanentSetting or Panel is Nothing, it raises NullReferenceException.
    ''' </summary>
    Public Function WhatIsMyUnitType() As CEnumDefine.UnitType

        Dim result As CEnumDefine.UnitType
        ' Under Option Compare Binary, Select Case matches strings exactly and case-sensitively.
        ' "Inch" gives Inch, but "inch" or "INCH" falls to Case Else and gives Metric. A Unit of
        ' Nothing compares like an empty string in Visual Basic and also ends in Case Else.
        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                result = CEnumDefine.UnitType.Metric
            Case "Inch"
                result = CEnumDefine.UnitType.Inch
            Case "InchFraction"
                result = CEnumDefine.UnitType.InchFraction
            ' Any unrecognized or empty unit text defaults to Metric, so the method never fails on
            ' an unexpected value. For example, "Millimeter" yields Metric.
            Case Else
                result = CEnumDefine.UnitType.Metric
        End Select

        Return result
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Authentication
    ''' </summary>
    Public Property Authentication() As CAuthentication = New CAuthentication

    ''' <summary>
    ''' Address Info.
    ''' </summary>
    Public Property Address() As CAddress = New CAddress

    ''' <summary>
    ''' Explicit backing field for DeviceAdminSetting, which WhatIsMyUnitType reads directly. It
    ''' starts as a new instance, so a freshly constructed CDeviceData can report its unit type
    ''' without any setup.
    ''' </summary>
    Private myDeviceAdminSetting As CDeviceAdminSetting = New CDeviceAdminSetting

    ''' <summary>
    ''' AdminSetting.
    ''' </summary>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            ' Stores the caller's reference as is, without copying it. Later changes made through
            ' the caller's object show up here, and assigning Nothing makes WhatIsMyUnitType, Copy
            ' and Equals throw.
            myDeviceAdminSetting = value
        End Set
    End Property

    ''' <summary>
    ''' DeviceBox.
    ''' </summary>
    Public Property DeviceBox() As CDeviceBox = New CDeviceBox

#End Region

End Class

''' <summary>
''' device version information
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device")>
Public Class CDeviceVersionInf

#Region "constructor"
    Public Sub New()
    End Sub
#End Region
#Region "Copy Method"
    ''' <summary>
    ''' copy method
    ''' </summary>
    ''' <returns>CDeviceVersionInf</returns>
    Public Function Copy() As CDeviceVersionInf
        ' Copies both version groups through their own Copy methods. No other state exists on this
        ' class.
        Dim obj As New CDeviceVersionInf
        obj.MIBVersionInf = Me.MIBVersionInf.Copy
        obj.OpenApiVersionInf = Me.OpenApiVersionInf.Copy

        Return obj
    End Function

    ''' <summary>
    ''' equals method
    ''' </summary>
    ''' <returns>True:same objs,False:not same objs</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' Returns False if the MIB version info differs, and otherwise compares the OpenAPI
        ' version info. An argument of Nothing raises NullReferenceException.
        With objInfo
            If Not Me.MIBVersionInf.Equals(.MIBVersionInf) Then
                Return False
            End If
            If Not Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) Then
                Return False
            End If
        End With

        ' Both version groups matched.
        Return True
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' MIB Version Information
    ''' </summary>
    ''' <value>MIBVersionInf</value>
    ''' <returns>MIBVersionInf</returns>
    Public Property MIBVersionInf() As CMibVersionInf = New CMibVersionInf

    ''' <summary>
    ''' OpenApi Version Information
    ''' </summary>
    ''' <value>OpenApiVersionInf</value>
    ''' <returns>OpenApiVersionInf</returns>
    Public Property OpenApiVersionInf() As COpenAPIVersionInf = New COpenAPIVersionInf
#End Region
End Class


Namespace Common
    ''' <summary>
    ''' Common Setting GUI Flag.
    ''' </summary>
    Public Class CCommonCommonGUIFlg
        ''' <summary>
        ''' Use Common Gui
        ''' </summary>
        Public Property UsingCommonGui() As String = ""
        ''' <summary>
        ''' Show Save Check
        ''' </summary>
        Public Property ShowSaveCheck() As String = ""
        ''' <summary>
        ''' User Checked
        ''' </summary>
        Public Property UserChecked() As String = ""
        ''' <summary>
        ''' Title
        ''' </summary>
        Public Property Title() As String = ""
        ''' <summary>
        ''' Language
        ''' </summary>
        Public Property Language() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonCommonGUIFlg</returns>
        Public Function Copy() As CCommonCommonGUIFlg
            ' Strings are immutable in .NET, so copying the five references gives the new object
            ' values that cannot change under it. An object initializer fills all five in one
            ' expression.
            Return New CCommonCommonGUIFlg() With
                {.UsingCommonGui = Me.UsingCommonGui,
                 .ShowSaveCheck = Me.ShowSaveCheck,
                 .UserChecked = Me.UserChecked,
                 .Title = Me.Title,
                 .Language = Me.Language}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            ' String.Equals compares ordinally and case-sensitively. A Title of "Setup" against
            ' "setup" returns False at the Title check. If this object's property is Nothing, the
            ' call raises NullReferenceException, while a Nothing on the other side simply gives
            ' False.
            With objInfo
                If Not Me.UsingCommonGui.Equals(.UsingCommonGui) Then
                    Return False
                End If
                If Not Me.ShowSaveCheck.Equals(.ShowSaveCheck) Then
                    Return False
                End If
                If Not Me.UserChecked.Equals(.UserChecked) Then
                    Return False
                End If
                If Not Me.Title.Equals(.Title) Then
                    Return False
                End If
                If Not Me.Language.Equals(.Language) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Common Data Setting Condition.
    ''' </summary>
    Public Class CCommonCreateCondition
        ''' <summary>
        ''' Auto Info
        ''' </summary>
        Public Property AutoInfo() As String = ""
        ''' <summary>
        ''' Override Setting
        ''' </summary>
        Public Property OverWrite() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonCreateCondition</returns>
        Public Function Copy() As CCommonCreateCondition
            ' Copies the two condition strings. No nested objects exist, so the result is fully
            ' independent.
            Return New CCommonCreateCondition() With
                {.AutoInfo = Me.AutoInfo,
                 .OverWrite = Me.OverWrite}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            ' Both strings must match exactly, including case and surrounding spaces. "1" and " 1"
            ' compare as different.
            With objInfo
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not Me.OverWrite.Equals(.OverWrite) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Delete Flag.
    ''' </summary>
    Public Class CCommonDeleteFlg
        ''' <summary>
        ''' Delete All
        ''' </summary>
        Public Property DeleteAll() As String = ""
        ''' <summary>
        ''' Delete No.
        ''' </summary>
        Public Property DeleteNo() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonDeleteFlg</returns>
        Public Function Copy() As CCommonDeleteFlg
            ' Returns a new flag object with the same two strings.
            Return New CCommonDeleteFlg() With
                {.DeleteAll = Me.DeleteAll,
                 .DeleteNo = Me.DeleteNo}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            ' Because the flags are held as text, values that mean the same thing can still differ
            ' here. "1" and "01" for DeleteNo make Equals return False.
            With objInfo
                If Not Me.DeleteAll.Equals(.DeleteAll) Then
                    Return False
                End If
                If Not Me.DeleteNo.Equals(.DeleteNo) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Common Setting of dimension.
    ''' </summary>
    Public Class CCommonDimension
        ''' <summary>
        ''' X-Axis direction
        ''' </summary>
        Public Property X() As String = ""
        ''' <summary>
        ''' Y-Axis direction
        ''' </summary>
        Public Property Y() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonDimension</returns>
        Public Function Copy() As CCommonDimension
            ' Copies the X and Y text values into a new instance.
            Return New CCommonDimension() With
                {.X = Me.X,
                 .Y = Me.Y}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            ' X and Y are compared as strings, not numbers. X = "10" against X = "10.0" returns
            ' False at the X check, even though the values are numerically equal.
            With objInfo
                If Not Me.X.Equals(.X) Then
                    Return False
                End If
                If Not Me.Y.Equals(.Y) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Common Horizontal.
    ''' </summary>
    Public Class CCommonHorizontal
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String = ""
        ''' <summary>
        ''' Direction
        ''' </summary>
        Public Property Direction() As String = ""
        ''' <summary>
        ''' Value
        ''' </summary>
        Public Property Value() As String = ""

        ''' <summary>
        ''' copy method
        ''' </summary>
        ''' <returns>CCommonHorizontal</returns>
        Public Function Copy() As CCommonHorizontal
            ' Copies enable flag, direction and value into a new instance. CCommonPositionAdjust
            ' relies on this to copy its Horizontal part.
            Return New CCommonHorizontal() With
                {.Enable = Me.Enable,
                 .Direction = Me.Direction,
                 .Value = Me.Value}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            ' Checks Enable, then Direction, then Value, and returns False at the first string
            ' that differs ordinally.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Common Horizontal2.
    ''' </summary>
    Public Class CCommonHorizontal2
        ''' <summary>
        ''' Direction
        ''' </summary>
        Public Property Direction() As String = ""
        ''' <summary>
        ''' Value
        ''' </summary>
        Public Property Value() As String = ""

        ''' <summary>
        ''' copy method
        ''' </summary>
        ''' <returns>CCommonHorizontal2</returns>
        Public Function Copy() As CCommonHorizontal2
            ' Same as CCommonHorizontal but without an Enable field. Copies direction and value
            ' only.
            Return New CCommonHorizontal2() With
                {.Direction = Me.Direction,
                 .Value = Me.Value}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            ' Direction and Value must both match exactly for True.
            With objInfo
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Common Implement Version.
    ''' </summary>
    Public Class CCommonImplementVersion
        ''' <summary>
        ''' Core Version
        ''' </summary>
        Public Property Core() As String = ""
        ''' <summary>
        ''' Device Customize Version
        ''' </summary>
        Public Property DeviceCustomize() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonImplementVersion</returns>
        Public Function Copy() As CCommonImplementVersion
            ' Copies the core and device customize version strings.
            Return New CCommonImplementVersion() With
                {.Core = Me.Core,
                 .DeviceCustomize = Me.DeviceCustomize}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            ' Version strings are compared as text. "1.10" and "1.1" are different here even if
            ' they name the same version.
            With objInfo
                If Not Me.Core.Equals(.Core) Then
                    Return False
                End If
                If Not Me.DeviceCustomize.Equals(.DeviceCustomize) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' ObtainCondition.
    ''' </summary>
    Public Class CCommonObtainCondition
        ''' <summary>
        ''' Type
        ''' </summary>
        Public Property Type() As String = ""
        ''' <summary>
        ''' offset Range
        ''' </summary>
        Public Property OffsetRange() As CCommonOffsetRange = New CCommonOffsetRange
        ''' <summary>
        ''' Specified No
        ''' </summary>
        Public Property SpecifiedNo() As String = ""
        ''' <summary>
        ''' Index range.
        ''' </summary>
        Public Property IndexRange() As CCommonOffsetRange = New CCommonOffsetRange

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonObtainCondition</returns>
        Public Function Copy() As CCommonObtainCondition
            ' OffsetRange and IndexRange share the type CCommonOffsetRange, whose Copy returns a
            ' new instance. The copy therefore gets its own two range objects, and changing a
            ' range on the copy leaves this object untouched.
            Return New CCommonObtainCondition() With
                {.Type = Me.Type,
                 .OffsetRange = Me.OffsetRange.Copy(),
                 .SpecifiedNo = Me.SpecifiedNo,
                 .IndexRange = Me.IndexRange.Copy()}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            ' Compares Type, the offset range, SpecifiedNo and the index range in that order. The
            ' range checks delegate to CCommonOffsetRange.Equals, which compares Start and Length
            ' as strings.
            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.OffsetRange.Equals(.OffsetRange) Then
                    Return False
                End If
                If Not Me.SpecifiedNo.Equals(.SpecifiedNo) Then
                    Return False
                End If
                If Not Me.IndexRange.Equals(.IndexRange) Then
                    Return False
                End If
            End With
            ' Every condition and both ranges matched.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Common setting of Offset Range.
    ''' </summary>
    Public Class CCommonOffsetRange
        ''' <summary>
        ''' Start
        ''' </summary>
        Public Property Start() As String = ""
        ''' <summary>
        ''' Length
        ''' </summary>
        Public Property Length() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonOffsetRange</returns>
        Public Function Copy() As CCommonOffsetRange
            ' Start and Length are copied as strings into a new range object.
            Return New CCommonOffsetRange() With
                {.Start = Me.Start,
                 .Length = Me.Length}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            ' Start and Length are compared as text. A range with Start "0" and Length "10" equals
            ' only another with exactly those strings.
            With objInfo
                If Not Me.Start.Equals(.Start) Then
                    Return False
                End If
                If Not Me.Length.Equals(.Length) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Common Operator Info.
    ''' </summary>
    Public Class CCommonOperatorInf
        ''' <summary>
        ''' User Type
        ''' </summary>
        Public Property UserType() As String = ""
        ''' <summary>
        ''' User Name
        ''' </summary>
        Public Property UserName() As String = ""
        ''' <summary>
        ''' Password
        ''' </summary>
        Public Property Password() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonOperatorInf</returns>
        Public Function Copy() As CCommonOperatorInf
            ' Copies user type, user name and password strings into a new instance.
            Return New CCommonOperatorInf() With
                {.UserType = Me.UserType,
                 .UserName = Me.UserName,
                 .Password = Me.Password}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
            ' All three strings must match ordinally. For example, user names differing only in
            ' letter case return False at the UserName check.
            With objInfo
                If Not Me.UserType.Equals(.UserType) Then
                    Return False
                End If
                If Not Me.UserName.Equals(.UserName) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Common Paper Current Level.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="CurrentLevel")>
    Public Class CCommonPaperCurrentLevel
        ''' <summary>
        ''' Level Per
        ''' </summary>
        Public Property LevelPer() As String = ""
        ''' <summary>
        ''' Level State
        ''' </summary>
        Public Property LevelState() As String = ""

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonPaperCurrentLevel</returns>
        Public Function Copy() As CCommonPaperCurrentLevel
            ' Copies the level percentage and state strings. The XmlType attribute above makes
            ' XmlSerializer use the type name CurrentLevel instead of the class name.
            Return New CCommonPaperCurrentLevel() With
                {.LevelPer = Me.LevelPer,
                 .LevelState = Me.LevelState}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean
            ' LevelPer is text, so "50" and "50.0" compare as different levels.
            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
                If Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Common Position Adjust.
    ''' </summary>
    Public Class CCommonPositionAdjust
        ''' <summary>
        ''' Horizontal
        ''' </summary>
        Public Property Horizontal() As CCommonHorizontal = New CCommonHorizontal
        ''' <summary>
        ''' Vertical
        ''' </summary>
        Public Property Vertical() As CCommonVertical = New CCommonVertical

        ''' <summary>
        ''' Copy method.
        ''' </summary>
        ''' <returns>CCommonPositionAdjust</returns>
        Public Function Copy() As CCommonPositionAdjust
            ' Horizontal.Copy returns a new CCommonHorizontal, so the copy does not share that
            ' part with this object. Vertical is filled from its own Copy in the same way.
            Return New CCommonPositionAdjust() With
                {.Horizontal = Me.Horizontal.Copy,
                 .Vertical = Me.Vertical.Copy}
        End Function

        ''' <summary>
        ''' equals method
        ''' </summary>
        ''' <returns>True:same objs,False:not same objs</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
            ' Returns False when the horizontal adjustment differs (enable, direction or value).
            ' Otherwise the result depends on the vertical comparison.
            With objInfo
                If Not Me.Horizontal.Equals(.Horizontal) Then
                    Return False
                End If
                If Not Me.Vertical.Equals(.Vertical) Then
                    Return False
                End If
            End With

            ' Both adjustments matched.
            Return True
        End Function
    End Class

End Namespace
