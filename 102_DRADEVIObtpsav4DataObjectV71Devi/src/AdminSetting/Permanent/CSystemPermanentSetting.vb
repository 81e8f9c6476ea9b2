' Holds the system-level permanent settings: a nested device name/address object, a key mode text,
' and an integration flag stored as On/Off text. Copy and Equals work field by field. Equals first
' reads the integration flag through its Boolean view, which rewrites an empty value to Off on
' both objects.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
''' <summary>
''' システム環境設定／システム環境設定／システム環境設定
''' </summary>
Public Class CSystemPermanentSetting
    Private myDeviceNameAddrSetting As New Parameter.CDeviceNameAddrSetting
    Private myKeyMode As String
    Private myIntegrationManagementAuth As String

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' KeyMode starts as empty text, which matches none of the KEYMODE constants.
        myKeyMode = ""  '2009.11.26 Add
        ' Starts at Off, so IsIntegrationManagementAuth reads False on a new instance without
        ' rewriting anything.
        myIntegrationManagementAuth = COMMON_OFF
    End Sub 'New
#End Region

#Region " Copy関数 "
    ''' <summary>
    ''' The nested setting is copied through its own Copy, while the immutable strings are shared.
    ''' </summary>
    Public Function Copy() As CSystemPermanentSetting
        Return New CSystemPermanentSetting With {.DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy, _
                                                 .KeyMode = Me.KeyMode, _
                                                 .IntegrationManagementAuth = Me.IntegrationManagementAuth _
                                                 }
    End Function
#End Region

#Region " Equals関数 "
    ''' <summary>
    ''' objInfo and this object's KeyMode must not be Nothing. Comparison is ordinal; the
    ''' integration flag is read through its Boolean view first, so empty or Nothing reads Off.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
        With objInfo
            If Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) = False Then Return False
            If Me.KeyMode.Equals(.KeyMode) = False Then Return False
            ' Example: one side holds empty text and the other holds Off. Both Boolean reads
            ' rewrite the empty field to Off and return False, so the string check passes and the
            ' objects compare equal. Equals therefore changes the stored values of both objects.
            If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region " プロパティ "
    Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal Value As Parameter.CDeviceNameAddrSetting)
            myDeviceNameAddrSetting = Value
        End Set
    End Property

    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal Value As String)
            myKeyMode = Value
        End Set
    End Property

    Public Property IntegrationManagementAuth() As String
        Get
            Return myIntegrationManagementAuth
        End Get
        Set(ByVal Value As String)
            myIntegrationManagementAuth = Value
        End Set
    End Property

    <XmlIgnore()>
    Public Property IsIntegrationManagementAuth() As Boolean
        Get
            ' Writes Off back into the field when it is Nothing or empty, which is the side effect
            ' Equals relies on.
            If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                myIntegrationManagementAuth = COMMON_OFF
            End If
            If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Always stores exactly On or Off, so the string property afterwards holds one of the
            ' two shared texts.
            If Value = True Then
                myIntegrationManagementAuth = COMMON_ON
            Else
                myIntegrationManagementAuth = COMMON_OFF
            End If
        End Set
    End Property

#End Region

#Region " 定数 "
    ''' <summary>
    ''' KeyMode is plain text, and nothing in this class checks it against these values.
    ''' </summary>
    Public Const KEYMODE_NONE As String = "None"
    Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
    '2009.11.26 Mod Start
    Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
    Public Const KEYMODE_VENDOR As String = "Vendor"
    Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
    Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
    Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
    '*2010.05.12 Add Start
    Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"
    '*2010.05.12 Add END
    '2009.11.26 Mod End

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
#End Region

End Class
End Namespace
