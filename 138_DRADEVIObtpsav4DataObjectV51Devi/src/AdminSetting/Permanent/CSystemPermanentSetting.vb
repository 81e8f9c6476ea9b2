' Keeps three permanent system settings for serialization: a nested device name/address object, a
' key mode string, and an integration management auth flag stored as "On"/"Off" text. The
' XmlIgnore'd IsIntegrationManagementAuth property gives the flag a Boolean view, and its getter
' turns empty text into "Off". Copy and Equals work through all three settings. Equals calls that
' getter on both objects before it compares the stored text.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ' v5.0
    Public Class CSystemPermanentSetting

        ''' <summary>
        ''' Created by the initializer so that Copy and Equals can call its members on a fresh
        ''' instance.
        ''' </summary>
        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting = New CDeviceNameAddrSetting
        'ZIXCHange No.18 Start
        Private myKeyMode As String = ""
        'ZIXCHange No.18 End

        'v5.0 change start
        Private myIntegrationManagementAuth As String = COMMON_OFF
        'v5.0 change end

        '<-----2013.03.26 Add
        ' ---- NNSPropAdminSet.IF06.8.8.31 v1.0 add - start - 2011/11/08 -----
        '' Îİ
        Public Const KEYMODE_NONE As String = "None"
        'Key Counter
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        '' ŠÇ—Ò(–{‘Ì)
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        '' ƒxƒ“ƒ_[
        Public Const KEYMODE_VENDOR As String = "Vendor"
        '' ŠÇ—Ò(–{‘Ì/KM)
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        '' ƒxƒ“ƒ_[‚ÅŠÇ—•û–@‚ªKmºKM‚ÌŠÇ—•û–@‚Æ“¯‚¶
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        ' ---- NNSPropAdminSet.IF06.8.8.31 v1.0 add - end - 2011/11/08 -----

        ' v5.0 add start
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        ''' <summary>
        ''' These are the key mode names declared for KeyMode; nothing in this class compares
        ''' against them.
        ''' </summary>
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"
        ' v5.0 add end

        'v5.0 change start
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These hold the same text as the constants of the same name in CSecurity, but they are
        ''' declared separately here.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        'v5.0 change end

        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property
        ''' <summary>
        ''' ƒL[ƒ‚[ƒh
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>‡Cc[‰»</remarks>
        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property

        '<-----2013.03.26 Add
        ''' <summary>
        ''' ŠÇ—Ò”F–Ø/ó²Ë°
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>FMC•½‰»iREQ-S-026,SF0246j</remarks>
        Public Property IntegrationManagementAuth() As String
            Get
                Return myIntegrationManagementAuth
            End Get
            Set(ByVal value As String)
                myIntegrationManagementAuth = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' ƒRƒs[”»’è
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemPermanentSetting
            ' KeyMode and IntegrationManagementAuth are strings and are assigned directly. The
            ' nested setting is replaced by the result of its own Copy.
            Dim settings As CSystemPermanentSetting = New CSystemPermanentSetting
            With settings
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
                'v1.0‚©‚çv5.0
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With
            Return settings
        End Function
        ''' <summary>
        ''' “™ƒIƒuƒWƒFƒNƒg”»’è
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            'v1.0‚©‚çv5.0
            With objInfo
                ' Compares in order and returns False at the first difference; KeyMode uses an
                ' ordinal, case-sensitive string comparison.
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                If Not Me.KeyMode.Equals(.KeyMode) Then Return False
                ' OrElse evaluates the Boolean getters first, and they write "Off" into empty
                ' fields on both objects. For example, one side "" and the other "Off" both read
                ' False, both fields become "Off", and the string comparison then succeeds.
                If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
            End With

            Return True
        End Function


        ''' <summary>
        ''' ŠÇ—Ò”F–Ø/ó²Ë°“™‘ÎÛ‹@í”»’è
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsIntegrationManagementAuth() As Boolean
            Get
                ' Reading this property is not side-effect free: empty text or Nothing is stored
                ' as "Off" before the comparison.
                If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                    myIntegrationManagementAuth = COMMON_OFF
                End If

                ' Only the exact, case-sensitive "On" gives True.
                If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' After a set, the field holds exactly "On" or "Off".
                    myIntegrationManagementAuth = COMMON_ON
                Else
                    myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
