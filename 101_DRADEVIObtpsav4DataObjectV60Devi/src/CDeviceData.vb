' Top-level container for one device's data: authentication, address, admin settings and box data,
' each a default-created part behind a read/write property that XmlSerializer writes under the
' DataObjectV60.Device namespace. Copy and Equals cascade into the four parts, and through
' CAuthentication, CDeviceAdminSetting and CDeviceBox on into their own parts, so one call here
' clones or compares that whole tree. WhatIsMyUnitType reads the panel unit text held under
' DeviceAdminSetting and maps it to a UnitType value.
Imports System.Xml.Serialization

''' <summary>
''' 機器データ保持クラス
''' </summary>
''' <history>
''' </history>
<XmlType(Namespace:="DataObjectV60.Device")> _
Public Class CDeviceData

#Region " Fields "

    ''' <summary>
    ''' Each part starts as a default instance, so a new object can be copied, compared or asked for
    ''' its unit type at once.
    ''' </summary>
    Private myAuthentication As New CAuthentication
    Private myAddress As New CAddress
    Private myDeviceAdminSetting As New CDeviceAdminSetting
    Private myDeviceBox As New CDeviceBox

#End Region

#Region " Properties "

    ''' <summary>
    ''' CAuthentication(機器認証設定管理クラス) Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Authentication() As CAuthentication
        Get
            Return Me.myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            Me.myAuthentication = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器アドレス情報保持クラス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Address() As CAddress
        Get
            Return Me.myAddress
        End Get
        Set(ByVal Value As CAddress)
            Me.myAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器管理設定データ保持クラス Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return Me.myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            Me.myDeviceAdminSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器ボックスデータ保持クラス Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return Me.myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            Me.myDeviceBox = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' インスタンス複製処理
    ''' </summary>
    ''' <returns>複製されたインスタンスを返す</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceData
        ' Each default part of the clone is replaced by the Copy of the matching part of this
        ' object, which in turn copies that part's own sub-parts.
        Dim cloneData As New CDeviceData

        With cloneData
            '----------------------------------------------------------------------
            ' 機器認証設定管理 Setting
            '----------------------------------------------------------------------
            .Authentication = Me.Authentication.Copy
            '----------------------------------------------------------------------
            ' 機器アドレス情報保持 Setting
            '----------------------------------------------------------------------
            .Address = Me.Address.Copy
            '----------------------------------------------------------------------
            ' 機器管理設定データ保持 Setting
            '----------------------------------------------------------------------
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy
            '----------------------------------------------------------------------
            ' 機器ボックスデータ Setting
            '----------------------------------------------------------------------
            .DeviceBox = Me.DeviceBox.Copy
        End With
        Return cloneData
    End Function

    ''' <summary>
    ''' インスタンス比較処理
    ''' </summary>
    ''' <param name="objInfo">比較インスタンス</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' objInfo is not checked for Nothing. This Equals takes a CDeviceData rather than Object,
        ' so it does not override Object.Equals, and calls made through an Object reference use
        ' reference equality instead. The first differing part returns False.
        With objInfo
            '----------------------------------------------------------------------
            ' 機器認証設定管理 Compare
            '----------------------------------------------------------------------
            If Not (Me.Authentication.Equals(.Authentication)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器アドレス情報保持 Compare
            '----------------------------------------------------------------------
            If Not (Me.Address.Equals(.Address)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器管理設定データ保持 Compare
            '----------------------------------------------------------------------
            If Not (Me.DeviceAdminSetting.Equals(.DeviceAdminSetting)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器ボックスデータ Compare
            '----------------------------------------------------------------------
            If Not (Me.DeviceBox.Equals(.DeviceBox)) Then
                Return False
            End If
        End With
        ' Reached only when all four parts, and so everything they compare beneath them, reported
        ' equal.
        Return True
    End Function

    ''' <summary>
    ''' 設定値:MeasurementUnitに設定されているUnit情報のユニット種別を返す
    ''' </summary>
    ''' <returns>UnitType</returns>
    ''' <remarks></remarks>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        Dim retVal As Common.CEnumDefine.UnitType
        ' Reads the backing field rather than the DeviceAdminSetting property; both refer to the
        ' same value. If PermanentSetting or Panel is Nothing, this line throws.
        Dim unitTypeString As String = Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit
        ' Only the three texts Metric, Inch and InchFraction are recognised. For example, Inch
        ' gives UnitType.Inch and InchFraction gives UnitType.InchFraction.
        If unitTypeString = "Metric" Then
            retVal = Common.CEnumDefine.UnitType.Metric
        ElseIf unitTypeString = "Inch" Then
            retVal = Common.CEnumDefine.UnitType.Inch
        ElseIf unitTypeString = "InchFraction" Then
            retVal = Common.CEnumDefine.UnitType.InchFraction
        Else
            ' Any other text, including Nothing, falls back to Metric, so the result is always one
            ' of the three units. Metric is both a recognised value and the default.
            retVal = Common.CEnumDefine.UnitType.Metric
        End If
        Return retVal
    End Function

#End Region

End Class
