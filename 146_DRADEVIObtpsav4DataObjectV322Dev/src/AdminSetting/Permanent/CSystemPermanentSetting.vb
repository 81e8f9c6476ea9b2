' Holds the system-wide permanent setting: a device name and address object and a KeyMode string.
' The object is copied and compared through its own Copy and Equals, and the string is assigned
' and compared directly. Equals returns False at the first mismatch.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent
Public Class CSystemPermanentSetting
    '####################################################################################
    '#
    '#  機能   :システム処理制御 管理者設定情報 システム一般情報の物理プロパティー
    '#          
    '#  備考   : 宣言 : Public Class CSystemPermanentSetting : End Class
    '#
    '#  修正履歴 : 2007.11.21 Ver1.3
    '#           :
    '#           : 
    '####################################################################################
    Private myDeviceNameAddrSetting As New Parameter.CDeviceNameAddrSetting
    ''' <summary>
    ''' Defaults to the empty string rather than Nothing, because Equals calls KeyMode.Equals and
    ''' would throw on Nothing.
    ''' </summary>
    Private myKeyMode As String = ""

    ' ----------------------------------
    ' プロパティー
    ' ----------------------------------
    Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal Value As Parameter.CDeviceNameAddrSetting)
            Me.myDeviceNameAddrSetting = Value
        End Set
    End Property

    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal Value As String)
            Me.myKeyMode = Value
        End Set
    End Property

    ' --------------------------------------------------
    ' クローン　コピー
    ' --------------------------------------------------
    Public Function Copy() As CSystemPermanentSetting
        Dim info As New CSystemPermanentSetting

        With info
            .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
            .KeyMode = Me.KeyMode
        End With

        Return info

    End Function

    ' --------------------------------------------------
    ' 比較
    ' --------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) _
    As Boolean
        ' A Nothing argument throws NullReferenceException. KeyMode is compared ordinally, so
        ' differences in letter case count as a mismatch.
        Dim info As CSystemPermanentSetting = objInfo

        If Me.DeviceNameAddrSetting.Equals(info.DeviceNameAddrSetting) = False Then Return False
        If Me.KeyMode.Equals(info.KeyMode) = False Then Return False

        Return True

    End Function

End Class
End Namespace
