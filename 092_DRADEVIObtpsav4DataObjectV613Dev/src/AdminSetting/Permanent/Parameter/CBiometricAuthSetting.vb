' Holds biometric authentication options as four strings: an action setting, an alarm sound
' switch, a security level and a device type, with constants for the level and device type texts.
' Copy duplicates the strings into a new instance. Equals compares them in declaration order.
' IsAlarmSound is a Boolean view over the alarm text that XmlSerializer skips.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter

    Public Class CBiometricAuthSetting

        Private myBioActionSetting As String = ""
        Private myAlarmSound As String = ""

        ''' <summary>
        ''' Defaults to SecurityLevel_Middle, the text "3"; the constant may be used before its
        ''' declaration because it is resolved at compile time.
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_Middle

        Private myBiometricAuthDeviceType As String = ""

        ''' <summary>
        ''' Levels run as text from "1" for lowest to "5" for highest; the SecurityLevel setter does
        ''' not check that a value is one of them.
        ''' </summary>
        Public Const SecurityLevel_Highest As String = "5"
        Public Const SecurityLevel_High As String = "4"
        Public Const SecurityLevel_Middle As String = "3"
        Public Const SecurityLevel_Low As String = "2"
        Public Const SecurityLevel_Lowest As String = "1"

        Public Const BiometricAuthDeviceType_Au101 As String = "Au101"
        Public Const BiometricAuthDeviceType_Au102 As String = "Au102"

        Public Property BioActionSetting() As String
            Get
                Return myBioActionSetting
            End Get
            Set(ByVal value As String)
                myBioActionSetting = value
            End Set
        End Property
        Public Property AlarmSound() As String
            Get
                Return myAlarmSound
            End Get
            Set(ByVal value As String)
                myAlarmSound = value
            End Set
        End Property
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                myBiometricAuthDeviceType = value
            End Set
        End Property
        Public Sub New()

        End Sub

        Public Function Copy() As CBiometricAuthSetting
            Dim objNewInstance As New CBiometricAuthSetting()

            With objNewInstance
                .BioActionSetting = Me.BioActionSetting
                .AlarmSound = Me.AlarmSound
                .SecurityLevel = Me.SecurityLevel
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With

            Return objNewInstance
        End Function

        Public Shadows Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
            ' The comparison is ordinal and stops at the first differing member; objInfo and the
            ' four strings on Me must not be Nothing, and Object-typed callers do not reach this
            ' Shadows method.
            With objInfo
                If Not Me.BioActionSetting.Equals(.BioActionSetting) Then
                    Return False
                End If
                If Not Me.AlarmSound.Equals(.AlarmSound) Then
                    Return False
                End If
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then
                    Return False
                End If
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                ' Nothing or empty text reads as False, and the getter leaves the field unchanged.
                If (myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound)) Then
                    Return False
                End If
                ' Only "On" gives True; "Off" or any other text gives False, with letter case
                ' handled by the = operator under the file's Option Compare setting.
                If (myAlarmSound = "On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter leaves either "On" or "Off", so the alarm text stays non-empty until
                ' AlarmSound is assigned directly.
                If (Value) Then
                    myAlarmSound = "On"
                Else
                    myAlarmSound = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
