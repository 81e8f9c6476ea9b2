' Holds biometric authentication options as strings: an action setting, an alarm sound flag, a
' security level and a device type. Constants give the five security levels as the digits "1" to
' "5" and two device type names, but the setters accept any text. IsAlarmSound gives a Boolean
' view of the alarm string and is left out of XML. Copy and Equals cover the four strings, and
' Equals stops at the first difference.
Namespace AdminSetting.Permanent.Parameter
    Public Class CBiometricAuthSetting

#Region "Const"
        ''' <summary>
        ''' Levels are text, so Equals compares them as strings: "3" equals SecurityLevel_Middle but
        ''' "03" does not.
        ''' </summary>
        Public Const SecurityLevel_Highest As String = "5"

        Public Const SecurityLevel_High As String = "4"

        Public Const SecurityLevel_Middle As String = "3"

        Public Const SecurityLevel_Low As String = "2"

        Public Const SecurityLevel_Lowest As String = "1"

        Public Const BiometricAuthDeviceType_Au101 As String = "Au101"

        Public Const BiometricAuthDeviceType_Au102 As String = "Au102"
#End Region

#Region "Member Variable"

        Private myBioActionSetting As String = ""
        Private myAlarmSound As String = ""
        ''' <summary>
        ''' New instances start at SecurityLevel_Middle, "3". The device type starts as "", which
        ''' matches neither device constant.
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_Middle
        Private myBiometricAuthDeviceType As String = ""
#End Region
#Region "Property"

        Public Property BioActionSetting() As String
            Get
                Return myBioActionSetting
            End Get
            Set(ByVal Value As String)
                myBioActionSetting = Value
            End Set
        End Property

        Public Property AlarmSound() As String
            Get
                Return myAlarmSound
            End Get
            Set(ByVal Value As String)
                myAlarmSound = Value
            End Set
        End Property

        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property

        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property
#End Region

#Region "IClone"
        Public Function Copy() As CBiometricAuthSetting
            Dim dest As New CBiometricAuthSetting

            With dest
                .BioActionSetting = Me.BioActionSetting
                .AlarmSound = Me.AlarmSound
                .SecurityLevel = Me.SecurityLevel
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return dest
        End Function

        ''' <summary>
        ''' objInfo and this instance's four strings must not be Nothing. The comparison runs in the
        ''' same order Copy assigns the fields.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
            With objInfo
                If Me.BioActionSetting.Equals(.BioActionSetting) = False Then
                    Return False
                End If
                If Me.AlarmSound.Equals(.AlarmSound) = False Then
                    Return False
                End If
                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then
                    Return False
                End If
                If Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "Method"
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                ' Nothing or "" reads as False without changing the field, so reading this
                ' property never alters what Equals sees.
                If Me.myAlarmSound Is Nothing _
                    OrElse "".Equals(Me.myAlarmSound) = True Then
                    Return False
                End If
                ' Only the exact text "On" is True; "on", "True" or "1" read as False.
                If Me.myAlarmSound = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", so after any set the field is never "" again.
                If value = True Then
                    Me.myAlarmSound = "On"
                Else
                    Me.myAlarmSound = "Off"
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
