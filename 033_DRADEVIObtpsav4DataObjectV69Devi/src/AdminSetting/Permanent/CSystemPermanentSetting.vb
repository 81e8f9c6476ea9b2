' Holds permanent system settings: a nested CDeviceNameAddrSetting, a KeyMode string and an
' IntegrationManagementAuth switch kept as "On" or "Off" text. New fills all three with
' non-Nothing defaults. Copy builds a new instance and takes the nested object through its own
' Copy, and Equals compares the three values in order. IsIntegrationManagementAuth is a Boolean
' view over the switch that XmlSerializer skips because of XmlIgnore.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' システム設定
    ''' </summary>
    Public Class CSystemPermanentSetting
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(None)
        ''' </summary>
        Public Const KEYMODE_NONE As String = "None"
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(Key Counter)
        ''' </summary>
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(Admin/Machine)
        ''' </summary>
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(Vendor)
        ''' </summary>
        Public Const KEYMODE_VENDOR As String = "Vendor"
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(Admin/Machine/KM)
        ''' </summary>
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(Vendor/KM)
        ''' </summary>
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(PageAccess)
        ''' </summary>
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        ''' <summary>
        ''' CSystemPermanentSetting.KeyMode定数(Key Counter / Vendor)
        ''' </summary>
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

        ''' <summary>
        ''' [共通]ON
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' [共通]OFF
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting
        Private myKeyMode As String
        ''' <summary>
        ''' Starts at "Off" in New, so the Boolean view reads False for a new instance.
        ''' </summary>
        Private myIntegrationManagementAuth As String

        Public Property DeviceNameAddrSetting As CDeviceNameAddrSetting
            Set(ByVal value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
            Get
                Return myDeviceNameAddrSetting
            End Get
        End Property

        ''' <summary>
        ''' Meant to hold one of the KEYMODE constants, but nothing checks the assigned text. New
        ''' starts it as an empty string, which equals none of them, not even KEYMODE_NONE.
        ''' </summary>
        Public Property KeyMode As String
            Set(ByVal value As String)
                myKeyMode = value
            End Set
            Get
                Return myKeyMode
            End Get
        End Property

        ''' <summary>
        ''' 一体管理を行うかを示すフラグ
        ''' </summary>
        Public Property IntegrationManagementAuth As String
            Set(ByVal value As String)
                myIntegrationManagementAuth = value
            End Set
            Get
                Return myIntegrationManagementAuth
            End Get
        End Property

#Region "Copy"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Every field is non-Nothing after this, which Copy and Equals need because they call
            ' methods on each value.
            myDeviceNameAddrSetting = New CDeviceNameAddrSetting()
            myKeyMode = ""
            myIntegrationManagementAuth = COMMON_OFF
        End Sub

        ''' <summary>
        ''' CSystemPermanentSettingクラスのディープコピーを作成
        ''' </summary>
        ''' <returns>作成されたクラス</returns>
        Public Function Copy() As CSystemPermanentSetting
            Dim tgt As New CSystemPermanentSetting()
            With tgt
                ' The nested setting goes through its own Copy; the two strings are assigned
                ' directly.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With
            Return tgt
        End Function
#End Region ' Copy

#Region "Equals"
        ''' <summary>
        ''' Overloads, not Overrides, so only an argument typed CSystemPermanentSetting reaches this
        ''' method. objInfo and all three of Me's values must be non-Nothing, and KeyMode and the
        ''' switch compare ordinally, so letter case matters.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then
                    Return False
                End If
                If Not Me.KeyMode.Equals(.KeyMode) Then
                    Return False
                End If
                If Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region ' Equals

#Region "プロパティ型変換（XMLシリアライズ除外）"
        ''' <summary>
        ''' 一体管理を行うかを示すフラグ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIntegrationManagementAuth As Boolean
            Set(ByVal value As Boolean)
                ' True stores COMMON_ON and False stores COMMON_OFF, so writes through this
                ' property always leave one of those two strings.
                If value Then
                    myIntegrationManagementAuth = COMMON_ON
                Else
                    myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
            Get
                ' Reading rewrites a Nothing or empty switch to "Off" before comparing, so a read
                ' can change what IntegrationManagementAuth returns and what Equals sees; only
                ' exactly "On" reads True.
                If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                    myIntegrationManagementAuth = COMMON_OFF
                End If
                If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region
    End Class
End Namespace
