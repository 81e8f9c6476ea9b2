' Holds three text values for a device: an interface version, an application suite version and a
' notify interval. The interval is kept as text, not as a number. Copy comes in two forms: the Sub
' fills an existing instance, and the Function creates a new one and hands it to the Sub. Equals
' compares the three strings in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports System.Xml.Serialization

''' <summary>基本情報</summary>
''' <remarks>基本情報</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CDeviceBasicInfo

    '''<summary>Interfaceバージョン情報</summary>
    '''<remarks>Interfaceバージョン情報</remarks>
    Private myInterfaceVersion As String

    '''<summary>ApplicationSuiteバージョン情報</summary>
    '''<remarks>ApplicationSuiteバージョン情報</remarks>
    Private myApplicationSuiteVersion As String

    ''' <summary>
    ''' Its property documents this as the notify interval in seconds, kept as text.
    ''' </summary>
    Private myNotifyIntervalTime As String

    '''<summary>Interfaceバージョン情報</summary>
    '''<remarks>Interfaceバージョン情報</remarks>
    Public Property InterfaceVersion() As String
        Get
            Return myInterfaceVersion
        End Get
        Set(ByVal Value As String)
            myInterfaceVersion = Value
        End Set
    End Property

    '''<summary>ApplicationSuiteバージョン情報</summary>
    '''<remarks>ApplicationSuiteバージョン情報</remarks>
    Public Property ApplicationSuiteVersion() As String
        Get
            Return myApplicationSuiteVersion
        End Get
        Set(ByVal Value As String)
            myApplicationSuiteVersion = Value
        End Set
    End Property

    '''<summary>通知間隔時間(単位:秒)</summary>
    '''<remarks>通知間隔時間(単位:秒)</remarks>
    Public Property NotifyIntervalTime() As String
        Get
            Return myNotifyIntervalTime
        End Get
        Set(ByVal Value As String)
            myNotifyIntervalTime = Value
        End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
        ' At design time the fields stay Nothing; at run time they start empty, so the
        ' String.Equals calls in Equals have an object to call on.
        If System.ComponentModel.LicenseManager.UsageMode <> ComponentModel.LicenseUsageMode.Designtime Then
            InterfaceVersion = ""
            ApplicationSuiteVersion = ""
            NotifyIntervalTime = ""
        End If
    End Sub

    '''<summary>
    '''    オブジェクトを複製します。
    '''</summary>
    '''<param name="copyInfo">複製されたオブジェクト</param>
    '''<remarks>
    '''    オブジェクトを複製します。
    '''</remarks>
    Public Sub Copy(ByRef copyInfo As CDeviceBasicInfo)
        ' Overwrites all three values of the given instance. Strings cannot be changed after
        ' creation, so the two objects may hold the same string objects.
        With copyInfo
            .InterfaceVersion = myInterfaceVersion
            .ApplicationSuiteVersion = myApplicationSuiteVersion
            .NotifyIntervalTime = myNotifyIntervalTime
        End With

    End Sub

    '''<summary>
    '''    オブジェクトを複製します。
    '''</summary>
    '''<remarks>
    '''    オブジェクトを複製します。
    '''</remarks>
    '''<returns>複製されたオブジェクト</returns>
    Public Function Copy() As CDeviceBasicInfo
        Dim copyInfo As CDeviceBasicInfo
        copyInfo = New CDeviceBasicInfo
        ' The Function form creates the target and delegates the field transfer to the Sub form.
        Me.Copy(copyInfo)
        ' Assigning to the function name sets the return value.
        Copy = copyInfo
    End Function

    '''<summary>
    '''    オブジェクトを比較します。
    '''</summary>
    '''<param name="objInfo">比較するオブジェクト</param>
    '''<remarks>
    '''    オブジェクトを比較します。
    '''</remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBasicInfo) As Boolean
        With objInfo
            ' String.Equals compares by ordinal, so it is case-sensitive. If this object's value
            ' is Nothing the call throws; if only the other object's value is Nothing it returns
            ' False.
            If Not InterfaceVersion.Equals(.InterfaceVersion) Then Return False
            If Not ApplicationSuiteVersion.Equals(.ApplicationSuiteVersion) Then Return False
            If Not NotifyIntervalTime.Equals(.NotifyIntervalTime) Then Return False
        End With

        Return True
    End Function

End Class
