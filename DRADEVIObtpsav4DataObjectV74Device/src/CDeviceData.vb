' Groups a device's data into four parts: Authentication, Address, DeviceAdminSetting and the
' CDeviceBox box data. It adds one query, WhatIsMyUnitType, which maps a unit string from the
' admin settings to a UnitType value. The constructor creates every part. Copy copies each part
' through that part's own Copy, and Equals compares the parts in the same order, stopping at the
' first difference.
Imports System.Xml.Serialization

''' <summary>
''' 機器情報格納クラス
''' </summary>
<XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CDeviceData
#Region "機器情報メンバー変数"
    '認証情報
    Private myAuthentication As CAuthentication
    '機器アドレス情報
    Private myAddress As CAddress
    '機器管理情報
    Private myDeviceAdminSetting As CDeviceAdminSetting
    '機器ボックス情報
    Private myDeviceBox As CDeviceBox
#End Region

#Region "プロパティー"
    '認証情報
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property
    '機器アドレス情報
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property
    '機器管理情報
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
    End Property

    '機器ボックス情報
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Every part is created here so that Copy, Equals and WhatIsMyUnitType can reach the parts
    ''' without null checks.
    ''' </summary>
    Public Sub New()
        myAuthentication = New CAuthentication()
        myAddress = New CAddress()
        myDeviceAdminSetting = New CDeviceAdminSetting()
        myDeviceBox = New CDeviceBox()
    End Sub
#End Region

#Region "オーバーライドされたメソッド"
    ''' <summary>
    ''' メンバ変数を含めたインスタンスの複製を行う
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim objClone As CDeviceData

        objClone = New CDeviceData()
        objClone.Authentication = Authentication.Copy
        ' This line reads the field myAddress directly while the other lines use the properties.
        ' Both give the same object, because the Address getter returns that field.
        objClone.Address = myAddress.Copy
        objClone.DeviceAdminSetting = DeviceAdminSetting.Copy
        objClone.DeviceBox = DeviceBox.Copy

        Return objClone
    End Function

    ''' <summary>
    ''' Stops at the first unequal part, and objInfo must not be Nothing. DeviceBox equality goes
    ''' through CDeviceBox.Equals, which compares its own four parts in turn.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        Dim objFrom As CDeviceData

        objFrom = CType(objInfo, CDeviceData)
        '認証情報比較
        If (Me.Authentication.Equals(objFrom.Authentication) = False) Then Return False
        '機器アドレス情報比較
        If (Me.Address.Equals(objFrom.Address) = False) Then Return False
        '機器管理情報比較
        If (Me.DeviceAdminSetting.Equals(objFrom.DeviceAdminSetting) = False) Then Return False
        '機器ボックス情報比較
        If (Me.DeviceBox.Equals(objFrom.DeviceBox) = False) Then Return False
        objFrom = Nothing
        Return True
    End Function
#End Region

#Region "その他"
    ''' <summary>
    ''' 機器が英単位、メトリック単位、インチ単位、かを返す
    ''' </summary>
    ''' <returns>単位</returns>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType

        ' Walks three levels into the admin setting. A Nothing at any level throws
        ' NullReferenceException before the match below runs.
        Dim strUnitType As String = myDeviceAdminSetting.PermanentSetting.Panel.Unit

        ' Requires an exact string match. For example, "Inch" gives Inch, "InchFraction" gives
        ' InchFraction, and any text not listed gives Metric.
        Select Case strUnitType
            Case "Metric"
                Return Common.CEnumDefine.UnitType.Metric
            Case "Inch"
                Return Common.CEnumDefine.UnitType.Inch
            Case "InchFraction"
                Return Common.CEnumDefine.UnitType.InchFraction
            ' An unrecognised value falls back to Metric, the same result as an exact "Metric"
            ' match.
            Case Else
                Return Common.CEnumDefine.UnitType.Metric
        End Select

    End Function
#End Region

End Class
