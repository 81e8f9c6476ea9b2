''' <summary>
''' Serves as the root device data object, joining authentication, address, administrator settings
''' and box data into one XML-serializable graph whose members start as new instances. Copy and
''' Equals delegate to the same methods on each of the four parts, so the depth of a copy or
''' comparison is whatever those parts' methods give. WhatIsMyUnitType reads the panel's unit text
''' from the administrator settings' permanent data and turns it into a unit enumeration value.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV30B.Device")> _
Public Class CDeviceData

#Region "property"

    ''' <summary>
    ''' get or set Authentication element
    ''' </summary>
    Private myAuthentication As New CAuthentication
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal value As CAuthentication)
            myAuthentication = value
        End Set
    End Property

    ''' <summary>
    ''' get or set Address element
    ''' </summary>
    Private myAddress As New CAddress
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
    End Property

    ''' <summary>
    ''' get or set DeviceAdminSetting element
    ''' </summary>
    Private myDeviceAdminSetting As New CDeviceAdminSetting
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            myDeviceAdminSetting = value
        End Set
    End Property

    ''' <summary>
    ''' get or set DeviceBox element
    ''' </summary>
    Private myDeviceBox As New CDeviceBox
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Function Copy() As CDeviceData
        ' Each part's Copy result replaces the default member created by New CDeviceData.
        Dim ret As CDeviceData = New CDeviceData
        With ret
            .Authentication = Authentication.Copy
            .Address = Address.Copy
            .DeviceAdminSetting = DeviceAdminSetting.Copy

            .DeviceBox = DeviceBox.Copy
        End With
        Return ret
    End Function

    '''------------------------------------------------------------------------------
    ''' <summary>
    '''     イコールメソッド.</summary>
    ''' <param name="objInfo">
    '''     比較対象の値オブジェクト</param>
    ''' <returns>
    '''     判定結果</returns>
    '''------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean

        ' objInfo is used as is, so Nothing throws NullReferenceException at the first comparison.
        Dim Obj As CDeviceData = objInfo

        If Not Me.Authentication.Equals(Obj.Authentication) Then
            Return False
        End If
        If Not Me.Address.Equals(Obj.Address) Then
            Return False
        End If
        If Not Me.DeviceAdminSetting.Equals(Obj.DeviceAdminSetting) Then
            Return False
        End If

        If Not Me.DeviceBox.Equals(Obj.DeviceBox) Then
            Return False
        End If

        Return True
    End Function

    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        ' Maps the panel's unit text to the enumeration: "Inch" gives Inch and "InchFraction"
        ' gives InchFraction.
        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                Return Common.CEnumDefine.UnitType.Metric
            Case "Inch"
                Return Common.CEnumDefine.UnitType.Inch
            Case "InchFraction"
                Return Common.CEnumDefine.UnitType.InchFraction
            ' Any unrecognised text, including an empty or missing value, falls back to Metric,
            ' the same result as "Metric".
            Case Else
                Return Common.CEnumDefine.UnitType.Metric
        End Select
    End Function

#End Region

End Class
