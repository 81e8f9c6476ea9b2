' Stores biometric authentication settings as four strings: device action setting, success sound,
' security level and device type, with constants for the level digits and device type names.
' SecurityLevel defaults to "3", matching SecurityLevel_Middle, and no property restricts values
' to the constants. IsAlarmSound is a Boolean view of the AlarmSound text marked XmlIgnore, so
' only the text is serialized. Copy and Equals cover the four string properties; IsAlarmSound
' reads and writes the AlarmSound field and needs no separate handling.
#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 生体認証設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBiometricAuthSetting

        ''' <summary>セキュリティ強度 最強</summary>
        Public Const SecurityLevel_Highest As String = "5"

        ''' <summary>セキュリティ強度 強</summary>
        Public Const SecurityLevel_High As String = "4"

        ''' <summary>セキュリティ強度 中</summary>
        Public Const SecurityLevel_Middle As String = "3"

        ''' <summary>セキュリティ強度 弱</summary>
        Public Const SecurityLevel_Low As String = "2"

        ''' <summary>セキュリティ強度 最弱</summary>
        Public Const SecurityLevel_Lowest As String = "1"

        ''' <summary>生体認証デバイス種別 AU-101</summary>
        Public Const BiometricAuthDeviceType_Au101 As String = "Au101"

        ''' <summary>生体認証デバイス種別 AU-102</summary>
        Public Const BiometricAuthDeviceType_Au102 As String = "Au102"


        ''' <summary>生体認証デバイス種類</summary>
        Private myBioActionSetting As String = ""

        ''' <summary>生体認証デバイス認証成功時音</summary>
        Private myAlarmSound As String = ""

        ''' <summary>セキュリティレベル</summary>
        Private mySecurityLevel As String = "3"

        ''' <summary>生体認証デバイスの種類</summary>
        ''' <remarks></remarks>
        Private myBiometricAuthDeviceType As String = ""

        ''' <summary>生体認証デバイス種類</summary>
        Public Property BioActionSetting() As String
            Get
                ' Any text is accepted; the device type constants are never enforced in this
                ' class.
                Return myBioActionSetting
            End Get
            Set(ByVal value As String)
                myBioActionSetting = value
            End Set
        End Property

        ''' <summary>生体認証デバイス認証成功時音</summary>
        Public Property AlarmSound() As String
            Get
                Return myAlarmSound
            End Get
            Set(ByVal value As String)
                myAlarmSound = value
            End Set
        End Property

        ''' <summary>セキュリティレベル</summary>
        Public Property SecurityLevel() As String
            Get
                ' A digit string with default "3"; compare with the SecurityLevel_ constants as
                ' text.
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property

        ''' <summary>生体認証デバイスの種類</summary>
        ''' <remarks></remarks>
        Public Property BiometricAuthDeviceType() As String
            Get
                ' Starts empty, naming neither device type constant.
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                myBiometricAuthDeviceType = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CBiometricAuthSetting
            ' All four values are strings, so the new instance shares nothing changeable with this
            ' one.
            Dim objInstance As New CBiometricAuthSetting
            With objInstance
                .BioActionSetting = Me.BioActionSetting
                .AlarmSound = Me.AlarmSound
                .SecurityLevel = Me.SecurityLevel
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return objInstance
        End Function


        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
            ' objInfo must not be Nothing; ordinal comparison makes AlarmSound values differing
            ' only in case unequal.
            With objInfo
                If Me.BioActionSetting.Equals(.BioActionSetting) = False Then
                    Return False
                ElseIf Me.AlarmSound.Equals(.AlarmSound) = False Then
                    Return False
                ElseIf Me.SecurityLevel.Equals(.SecurityLevel) = False Then
                    Return False
                ElseIf Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>生体認証デバイス認証成功時音を取得/設定するアクセサ</summary>
        ''' <remarks>XMLシリアライザの対象外となる</remarks>
        <XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                ' Nothing and "" both read as False, so an unset field looks like "Off" through
                ' this property.
                If myAlarmSound Is Nothing Then
                    Return False
                ElseIf "".Equals(myAlarmSound) Then
                    Return False
                End If
                ' Only "On" returns True; every other text returns False.
                If myAlarmSound = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off". For example, a field holding "" reads False;
                ' assigning False stores "Off", after which Equals sees it as different from an
                ' instance still holding "".
                If value = True Then
                    myAlarmSound = "On"
                Else
                    myAlarmSound = "Off"
                End If
            End Set
        End Property

    End Class
End Namespace
