' Holds biometric authentication settings as four plain strings whose setters store any value
' given. Copy builds a new instance carrying the same four values, and the typed Equals compares
' them one by one. IsAlarmSound is a Boolean view over the AlarmSound string. It is marked
' XmlIgnore, so the XmlSerializer writes only AlarmSound, while both properties read and write the
' same field.
Namespace AdminSetting.Permanent.Parameter
    Public Class CBiometricAuthSetting
        Private myBioActionSetting As String = ""
        Private myAlarmSound As String = ""
        ''' <summary>
        ''' Starts at SecurityLevel_Middle, "3", not empty. The five level constants are
        ''' one-character strings "1" to "5", so ordinal text order matches numeric order.
        ''' </summary>
        Private mySecurityLevel As String = CBiometricAuthSetting.SecurityLevel_Middle
        ''' <summary>
        ''' Starts empty, so it matches neither BiometricAuthDeviceType constant until a caller
        ''' assigns one.
        ''' </summary>
        Private myBiometricAuthDeviceType As String = ""

        '指静脈認証情報削除レベルの変数定義
        Public Const SecurityLevel_Highest As String = "5"
        Public Const SecurityLevel_High As String = "4"
        Public Const SecurityLevel_Middle As String = "3"
        Public Const SecurityLevel_Low As String = "2"
        Public Const SecurityLevel_Lowest As String = "1"

        '認証デバイスの種類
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

        Public Function Copy() As CBiometricAuthSetting
            Dim biometricAuthSetting As New CBiometricAuthSetting
            With biometricAuthSetting
                .BioActionSetting = BioActionSetting
                .AlarmSound = AlarmSound
                .SecurityLevel = SecurityLevel
                .BiometricAuthDeviceType = BiometricAuthDeviceType
            End With
            Return biometricAuthSetting
        End Function

        ''' <summary>
        ''' Compares the fields in order with String.Equals, which is ordinal and case-sensitive,
        ''' and stops at the first difference. A Nothing argument, or a Nothing field on this
        ''' instance, throws NullReferenceException. As an overload it leaves Object.Equals(Object)
        ''' as reference equality.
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

#Region " Property "

        ''' <summary>
        ''' True only when AlarmSound is "On"; Nothing, empty, "Off" or any other text give False.
        ''' The setter writes "On" or "Off", never empty. So after IsAlarmSound = False, a fresh
        ''' instance holds "Off" instead of "", and Equals against another fresh instance returns
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                If myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound) Then
                    Return False
                End If

                If myAlarmSound = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAlarmSound = "On"
                Else
                    myAlarmSound = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
