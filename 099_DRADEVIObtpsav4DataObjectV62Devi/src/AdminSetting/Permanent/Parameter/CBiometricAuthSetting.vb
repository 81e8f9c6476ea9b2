' Holds four text settings: the action, the alarm sound, a security level and a device type.
' SecurityLevel defaults to the middle of five numbered levels and the others start empty. Copy
' assigns the four strings to a new instance, and Equals compares them in declaration order.
' IsAlarmSound gives a Boolean view of AlarmSound that XmlSerializer skips because of XmlIgnore.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 生体認証動作設定
    ''' </summary>
    Public Class CBiometricAuthSetting

        ''' <summary>
        ''' 生体認証の保護アプリケーションを使用する場合の動作を与えます
        ''' </summary>
        Private myBioActionSetting As String = ""
        ''' <summary>
        ''' 生体認証の保護アプリケーションを使用する場合の動作を与えます
        ''' </summary>
        Public Property BioActionSetting() As String
            Get
                Return Me.myBioActionSetting
            End Get
            Set(ByVal Value As String)
                Me.myBioActionSetting = Value
            End Set
        End Property

        Private myAlarmSound As String = ""
        ''' <summary>
        ''' 生体認証失敗時のアラーム音設定
        ''' </summary>
        Public Property AlarmSound() As String
            Get
                Return Me.myAlarmSound
            End Get
            Set(ByVal Value As String)
                Me.myAlarmSound = Value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証の照合する指紋パターン数を設定します
        ''' </summary>
        Public Const SecurityLevel_Highest As String = "5"
        Public Const SecurityLevel_High As String = "4"
        Public Const SecurityLevel_Middle As String = "3"
        Public Const SecurityLevel_Low As String = "2"
        Public Const SecurityLevel_Lowest As String = "1"

        ''' <summary>
        ''' The default "3" is SecurityLevel_Middle. Levels are digits stored as text, so Equals
        ''' compares spellings, not numbers: "3" and "03" differ. No setter checks a value against
        ''' the five constants.
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_Middle
        ''' <summary>
        ''' 生体認証の照合する指紋パターン数を設定します
        ''' </summary>
        Public Property SecurityLevel() As String
            Get
                Return Me.mySecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.mySecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' The device type starts empty rather than at either of these constants.
        ''' </summary>
        Public Const BiometricAuthDeviceType_Au101 As String = "Au101"
        Public Const BiometricAuthDeviceType_Au102 As String = "Au102"

        Private myBiometricAuthDeviceType As String = ""
        Public Property BiometricAuthDeviceType() As String
            Get
                Return Me.myBiometricAuthDeviceType
            End Get
            Set(value As String)
                Me.myBiometricAuthDeviceType = value
            End Set
        End Property

        Public Sub New()
            ' nothing.
        End Sub

        Public Function Copy() As CBiometricAuthSetting
            Dim objReturn As New CBiometricAuthSetting

            With objReturn

                .BioActionSetting = Me.BioActionSetting
                .AlarmSound = Me.AlarmSound
                .SecurityLevel = Me.SecurityLevel
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType

            End With

            Return objReturn
        End Function


        ''' <summary>
        ''' A Nothing member on this side throws NullReferenceException. So AlarmSound set to
        ''' Nothing makes Equals throw, even though IsAlarmSound tolerates it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean

            With objInfo
                If Me.BioActionSetting.Equals(.BioActionSetting) = False Then Return False
                If Me.AlarmSound.Equals(.AlarmSound) = False Then Return False
                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then Return False
                If Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' AlarmSoundをBoolで利用したい時のアクセッサ
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                ' Nothing or empty reads as False without touching the field, unlike
                ' CAutoPowerOff.IsEnable, so reading this never changes what Equals sees.
                If myAlarmSound Is Nothing OrElse ("".Equals(myAlarmSound)) Then
                    Return False
                End If
                ' Only the exact text "On" is True. "on" or "True" reads as False.
                Return Me.myAlarmSound.Equals("On")
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the field directly, so after any set the value is exactly "On" or "Off".
                If Value Then
                    Me.myAlarmSound = "On"
                Else
                    Me.myAlarmSound = "Off"
                End If
            End Set
        End Property

    End Class
End Namespace
