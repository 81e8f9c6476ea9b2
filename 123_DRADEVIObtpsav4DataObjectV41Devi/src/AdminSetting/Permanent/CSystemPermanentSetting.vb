' Holds a device's permanent system settings, a nested name-and-address setting and a
' key-operation lock mode string, with a deep Copy and a field-wise Equals. Copy duplicates the
' nested setting through its own Copy and shares the immutable KeyMode string. Equals needs both
' fields of this instance, and the argument itself, to be non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' デバイス場所設定クラス
''' </summary>
''' <remarks></remarks>
Public Class CSystemPermanentSetting

#Region "Public Field"


#End Region

#Region "Public Property"

    ''' <summary>
    ''' デバイス場所
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal value As CDeviceNameAddrSetting)
            myDeviceNameAddrSetting = value
        End Set
    End Property

    ''' <summary>
    ''' キー操作ロック設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal value As String)
            myKeyMode = value
        End Set
    End Property

#End Region

#Region "Private Field"

    ''' <summary>
    ''' Created eagerly so that Copy and Equals can call into it on a new instance; assigning
    ''' Nothing through the property makes both throw.
    ''' </summary>
    Private myDeviceNameAddrSetting As New CDeviceNameAddrSetting ' デバイス場所
    Private myKeyMode As String = "" ' キー操作ロック設定

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'System Permanent Setting
    End Sub
#End Region

#Region "Public Functions"

    ''' <summary>
    ''' オブジェクトコピー
    ''' </summary>
    ''' <returns>コピーオブジェクト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSystemPermanentSetting
        Dim returnObj As New CSystemPermanentSetting
        With returnObj
            .DeviceNameAddrSetting = DeviceNameAddrSetting.Copy()
            .KeyMode = KeyMode
        End With
        Return returnObj
    End Function

    ''' <summary>
    ''' オブジェクトと比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
        With objInfo
            ' Returns False at the first mismatch; KeyMode is compared with ordinal,
            ' case-sensitive String.Equals.
            If Not DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
            If Not KeyMode.Equals(.KeyMode) Then Return False

        End With
        Return True
    End Function

#End Region

End Class
End Namespace
