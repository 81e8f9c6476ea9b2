Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' This file has no Option Strict. All four settings are stored as text.
  ''' </summary>
  Public Class CBiometricAuthSetting
    ''' <summary>
    '''Operation that has not been permitted when user biometric authentification is failed. 
    ''' </summary>
    Private myBioActionSetting As String = ""
    ''' <summary>
    ''' Buzzer sound when user biometric authentification is failed.
    ''' </summary>
    Private myAlarmSound As String = ""
    ''' <summary>
    ''' the name of the Security Level (Highest-Lowest)
    ''' </summary>
    Private mySecurityLevel As String = "3"
    ''' <summary>
    ''' Levels are numeric text running from "5" for highest down to "1" for lowest. The field
    ''' default "3" equals SecurityLevel_Middle.
    ''' </summary>
    Public Const SecurityLevel_Highest As String = "5"
    Public Const SecurityLevel_High As String = "4"
    Public Const SecurityLevel_Middle As String = "3"
    Public Const SecurityLevel_Low As String = "2"
    Public Const SecurityLevel_Lowest As String = "1"
    ''' <summary>
    ''' biometric authentification device(Suitable for country)
    ''' </summary>
    Private myBiometricAuthDeviceType As String = ""
    ''' <summary>
    ''' The device type defaults to empty text, which matches neither constant.
    ''' </summary>
    Public Const BiometricAuthDeviceType_Au101 As String = "Au101"
    Public Const BiometricAuthDeviceType_Au102 As String = "Au102"

    ''' <summary>
    ''' Operation that has not been permitted when user biometric authentification is failed.
    ''' </summary>
    Public Property BioActionSetting() As String
      Get
        Return myBioActionSetting
      End Get
      Set(ByVal Value As String)
        myBioActionSetting = Value
      End Set
    End Property
    ''' <summary>
    ''' Buzzer sound when user biometric authentification is failed.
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
    ''' the name of the Security Level (Highest-Lowest)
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
    ''' biometric authentification device(Suitable for country)
    ''' </summary>
    Public Property BiometricAuthDeviceType() As String
      Get
        Return myBiometricAuthDeviceType
      End Get
      Set(ByVal Value As String)
        myBiometricAuthDeviceType = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function Copy() As CBiometricAuthSetting
      Dim objInfo As New CBiometricAuthSetting
      With objInfo
        .BioActionSetting = Me.BioActionSetting
        .AlarmSound = Me.AlarmSound
        .SecurityLevel = Me.SecurityLevel
        .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' objInfo and all four strings must be non-Nothing. SecurityLevel compares as text, so "3" and
    ''' "03" differ.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
      With objInfo
        If Not (Me.BioActionSetting.Equals(.BioActionSetting)) Then
          Return False
        End If
        If Not (Me.AlarmSound.Equals(.AlarmSound)) Then
          Return False
        End If
        If Not (Me.SecurityLevel.Equals(.SecurityLevel)) Then
          Return False
        End If
        If Not (Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType)) Then
          Return False
        End If
      End With
      Return True
    End Function
#Region " XmlSerializable property "
    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML. Only the AlarmSound string is serialized.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAlarmSound() As Boolean        'ver1.1.5
      Get
        ' Nothing, empty text and anything other than "On" all read as False.
        If myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound) Then
          Return False
        ElseIf (myAlarmSound = "On") Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal Value As Boolean)
        ' Writes "On" or "Off", not the "True" or "False" form used by other flags in these
        ' settings.
        If Value Then
          myAlarmSound = "On"
        Else
          myAlarmSound = "Off"
        End If
      End Set
    End Property
#End Region
  End Class
End Namespace
