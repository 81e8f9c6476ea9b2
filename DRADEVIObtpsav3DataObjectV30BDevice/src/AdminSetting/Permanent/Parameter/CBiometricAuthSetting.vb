Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Only BioActionSetting, AlarmSound and SecurityLevel reach XML. IsAlarmSound is XmlIgnore and
    ''' reads and writes the AlarmSound text.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBiometricAuthSetting

        ''' <summary>
        ''' Constant - Highest
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SecurityLevel_Highest As String = "5"

        ''' <summary>
        ''' Constant - High
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SecurityLevel_High As String = "4"

        ''' <summary>
        ''' Constant - Middle
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SecurityLevel_Middle As String = "3"

        ''' <summary>
        ''' Constant - Low
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SecurityLevel_Low As String = "2"

        ''' <summary>
        ''' Constant - Lowest
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SecurityLevel_Lowest As String = "1"

        ''' <summary>
        ''' This property get/set Biometric Action Setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myBioActionSetting As String = ""
        Public Property BioActionSetting() As String
            Get
                Return myBioActionSetting
            End Get
            Set(ByVal Value As String)
                myBioActionSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set Alarm Sound Setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myAlarmSound As String = ""
        Public Property AlarmSound() As String
            Get
                Return myAlarmSound
            End Get
            Set(ByVal Value As String)
                myAlarmSound = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                ' Only the exact text "On" reads as True. Nothing, "", "Off", "on" and any other
                ' value all read as False.
                If myAlarmSound Is Nothing OrElse "".Equals(myAlarmSound) Then
                    Return False
                ElseIf myAlarmSound = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "On" or "Off", never "". After IsAlarmSound = False, an object that held
                ' "" now holds "Off", and Equals reports it as changed.
                If Value Then
                    myAlarmSound = "On"
                Else
                    myAlarmSound = "Off"
                End If
            End Set
        End Property
        'SecurityLevel
        Private mySecurityLevel As String = SecurityLevel_Middle
        ''' <summary>
        ''' Holds one of the SecurityLevel_ texts, from "1" (lowest) to "5" (highest), and defaults
        ''' to "3". The setter does not check the range.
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
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CBiometricAuthSetting without recording setting information.
        '''          It returns an instance of CBiometricAuthSetting with saving setting information.
        ''' </summary>
        ''' <returns>CBiometricAuthSetting class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBiometricAuthSetting
            Dim objInfo As New CBiometricAuthSetting
            With objInfo
                ' All members are strings, so plain assignment copies them fully.
                .BioActionSetting = Me.BioActionSetting
                .AlarmSound = Me.AlarmSound
                .SecurityLevel = Me.SecurityLevel
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CBiometricAuthSetting and its members with another instanceof class CBiometricAuthSetting.
        ''' </summary>
        ''' <param name="objInfo">CBiometricAuthSetting class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
            ' objInfo and its three strings must be non-Nothing. Comparison is ordinal, so
            ' AlarmSound "" and "Off" count as different even though IsAlarmSound is False for
            ' both.
            With objInfo
                If Me.BioActionSetting.Equals(.BioActionSetting) = False Then
                    Return False
                ElseIf Me.AlarmSound.Equals(.AlarmSound) = False Then
                    Return False
                ElseIf Me.SecurityLevel.Equals(.SecurityLevel) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>The device's biometric reader (Au101, Au102; bulk maintenance, 004).</summary>
        Public Property BiometricAuthDeviceType() As String
    End Class
End Namespace
