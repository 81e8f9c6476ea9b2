' Holds an action setting, an alarm sound string and a security level for biometric
' authentication, with copy and comparison helpers. AlarmSound is stored as text, and IsAlarmSound
' offers a Boolean view of it that the XML serializer skips. The SecurityLevel constants give the
' five level strings, and the default "3" matches SecurityLevel_Middle. The setter does not check
' values against these constants.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' 生体認証設定 CBiometricsSetting
''' </summary>
Public Class CBiometricAuthSetting
    Private myBioActionSetting As String = ""
    Private myAlarmSound As String = ""
    Private mySecurityLevel As String = "3"

    ''' <summary>
    ''' SecurityLevel
    ''' </summary>
    Public Const SecurityLevel_Highest As String = "5"
    Public Const SecurityLevel_High As String = "4"
    Public Const SecurityLevel_Middle As String = "3"
    Public Const SecurityLevel_Low As String = "2"
    Public Const SecurityLevel_Lowest As String = "1"

    ''' <summary>
    ''' Bio Action Setting
    ''' </summary>
    Public Property BioActionSetting() As String
        Get
            Return myBioActionSetting
        End Get
        Set(ByVal Value As String)
            myBioActionSetting = Value
        End Set
    End Property

    '''<summary>
    ''' Alerm Sound setting
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAlarmSound() As Boolean
        Get
            ' Nothing and empty both read as False, and so does any value other than "On", such as
            ' "Off".
            If myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound) Then
                Return False
            ElseIf myAlarmSound = "On" Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "Off" instead of clearing the text. For example, an instance that held ""
            ' holds "Off" after IsAlarmSound = False. IsAlarmSound reads False in both states, yet
            ' Equals sees the two strings as different.
            If Value Then
                myAlarmSound = "On"
            Else
                myAlarmSound = "Off"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Alerm Sound
    ''' </summary>
    Public Property AlarmSound() As String
        Get
            Return myAlarmSound
        End Get
        Set(ByVal Value As String)
            myAlarmSound = Value
        End Set
    End Property

    ''' <summary>
    ''' SecurityLevel
    ''' </summary>
    Public Property SecurityLevel() As String
        Get
            Return mySecurityLevel
        End Get
        Set(ByVal Value As String)
            mySecurityLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CBiometricAuthSetting to other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CBiometricAuthSetting
        Dim Other As CBiometricAuthSetting = New CBiometricAuthSetting
        With Other
            .BioActionSetting = Me.BioActionSetting
            .AlarmSound = Me.AlarmSound
            .SecurityLevel = Me.SecurityLevel
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CBiometricAuthsetting 
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
        ' Compares the raw AlarmSound text, not IsAlarmSound. An objInfo of Nothing throws
        ' NullReferenceException.
        With objInfo
            If Not Me.BioActionSetting.Equals(.BioActionSetting) Then Return False
            If Not Me.AlarmSound.Equals(.AlarmSound) Then Return False
            If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
