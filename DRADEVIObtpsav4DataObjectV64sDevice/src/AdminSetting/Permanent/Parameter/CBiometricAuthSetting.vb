' Stores biometric authentication settings as four strings: an action setting, an alarm sound
' flag, a security level and a device type. Constants give the security levels "1" to "5" and the
' two device type names. The constructor starts the level at "3" and every other field empty. Copy
' and Equals cover all four strings. IsAlarmSound, excluded from XML, reads and writes the alarm
' flag as a Boolean over the texts "On" and "Off".
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class CBiometricAuthSetting
#Region "<<Const>>"
    ''' <summary>
    ''' Levels are digit strings, not numbers, so they compare as text: "3" equals
    ''' SecurityLevel_Middle, but " 3" or "03" does not.
    ''' </summary>
    Public Const SecurityLevel_Highest As String = "5"
    Public Const SecurityLevel_High As String = "4"
    Public Const SecurityLevel_Middle As String = "3"
    Public Const SecurityLevel_Low As String = "2"
    Public Const SecurityLevel_Lowest As String = "1"

    Public Const BiometricAuthDeviceType_Au101 As String = "Au101"
    Public Const BiometricAuthDeviceType_Au102 As String = "Au102"
#End Region

#Region "<<Variable>>"
    Private myBioActionSetting As String
    Private myAlarmSound As String
    Private mySecurityLevel As String
    Private myBiometricAuthDeviceType As String

#End Region

#Region "<<Properties>>"

    Public Property BioActionSetting() As String
        Get
            Return Me.myBioActionSetting
        End Get
        Set(ByVal value As String)
            Me.myBioActionSetting = value
        End Set
    End Property

    Public Property AlarmSound() As String
        Get
            Return Me.myAlarmSound
        End Get
        Set(ByVal value As String)
            Me.myAlarmSound = value
        End Set
    End Property

    Public Property SecurityLevel() As String
        Get
            Return Me.mySecurityLevel
        End Get
        Set(ByVal value As String)
            Me.mySecurityLevel = value
        End Set
    End Property

    Public Property BiometricAuthDeviceType() As String
        Get
            Return Me.myBiometricAuthDeviceType
        End Get
        Set(ByVal value As String)
            Me.myBiometricAuthDeviceType = value
        End Set
    End Property


#End Region

#Region "<<Constructor>>"
    Public Sub New()
        myBioActionSetting = ""
        myAlarmSound = ""
        ' The literal "3" is the same text as SecurityLevel_Middle.
        mySecurityLevel = "3"
        myBiometricAuthDeviceType = ""
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CBiometricAuthSetting
        Dim objCopy As New CBiometricAuthSetting
        With objCopy
            .BioActionSetting = me.BioActionSetting
            .AlarmSound = Me.AlarmSound
            .SecurityLevel = Me.SecurityLevel
            .BiometricAuthDeviceType = me.BiometricAuthDeviceType
        End With
        Copy = objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
        With objInfo
            If Not Me.BioActionSetting.Equals(.BioActionSetting) Then Return False
            If Not Me.AlarmSound.Equals(.AlarmSound) Then Return False
            If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
            If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "<<IsProperty>>"
    <XmlIgnore()> _
    Public Property IsAlarmSound() As Boolean
        Get
            ' An unset alarm flag, Nothing or "", reads as False without changing the field, so
            ' AlarmSound stays empty until the setter is used.
            If Me.myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound) Then
                Return False
            End If
            If Me.myAlarmSound = "On" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writing False stores "Off", not "", so an instance whose flag was set to False no
            ' longer equals a fresh one, even though both read False through this property.
            If value Then
                Me.myAlarmSound = "On"
            Else
                Me.myAlarmSound = "Off"
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
