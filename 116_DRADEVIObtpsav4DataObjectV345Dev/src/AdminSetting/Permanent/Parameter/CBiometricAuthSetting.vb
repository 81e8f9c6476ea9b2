' Holds text settings for the action taken on a failed biometric check, the alarm sound and the
' security level, plus named constants for the five levels. Copy and Equals cover all three
' strings, and Equals compares them ordinally, stopping at the first difference. IsAlarmSound maps
' the alarm text to a Boolean: it reads only "On" as True and writes "On" or "Off". It is skipped
' by the XML serializer, so only the text is stored.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CBiometricAuthSetting
        Private myBioActionSetting As String = ""
        Private myAlarmSound As String = ""
        ''' <summary>
        ''' The constant is declared further down, which is allowed because Const values are fixed
        ''' at compile time; a new instance therefore starts at "3".
        ''' </summary>
        Private mySecurityLevel As String = CBiometricAuthSetting.SecurityLevel_Middle

        ''' <summary>
        ''' 認証設定:最高
        ''' </summary>
        Public Const SecurityLevel_Highest As String = "5"
        ''' <summary>
        ''' 認証設定:高
        ''' </summary>
        Public Const SecurityLevel_High As String = "4"
        ''' <summary>
        ''' 認証設定:中
        ''' </summary>
        Public Const SecurityLevel_Middle As String = "3"
        ''' <summary>
        ''' 認証設定:低
        ''' </summary>
        Public Const SecurityLevel_Low As String = "2"
        ''' <summary>
        ''' 認証設定:最低
        ''' </summary>
        Public Const SecurityLevel_Lowest As String = "1"

        ''' <summary>
        ''' 生体認証失敗時の動作設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BioActionSetting() As String
            Get
                Return myBioActionSetting
            End Get
            Set(ByVal Value As String)
                myBioActionSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証時の警告音設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AlarmSound() As String
            Get
                Return myAlarmSound
            End Get
            Set(ByVal Value As String)
                myAlarmSound = Value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証のセキュリティレベル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property

        Public Function Copy() As CBiometricAuthSetting
            Dim objCopy As CBiometricAuthSetting

            objCopy = New CBiometricAuthSetting

            With objCopy
                .BioActionSetting = Me.BioActionSetting
                .AlarmSound = Me.AlarmSound
                ' SecurityLevel is copied as text with no check against the level constants, so
                ' any string passes through unchanged.
                .SecurityLevel = Me.SecurityLevel
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean
            With objInfo
                If Not Me.BioActionSetting.Equals(.BioActionSetting) Then Return False
                If Not Me.AlarmSound.Equals(.AlarmSound) Then Return False
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' 生体認証時の警告音設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAlarmSound() As Boolean
            Get
                ' Nothing and empty are handled first, so a new instance, whose AlarmSound starts
                ' empty, reads as False.
                If (myAlarmSound Is Nothing) OrElse ("".Equals(myAlarmSound)) Then
                    Return False
                ElseIf (myAlarmSound = "On") Then
                    Return True
                End If
                ' Any other text, such as "Off", ends here as False.
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False on a new instance stores "Off". IsAlarmSound stays False, but
                ' Equals against an untouched instance now fails because "Off" differs from the
                ' empty default.
                If (value) Then
                    myAlarmSound = "On"
                Else
                    myAlarmSound = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace
