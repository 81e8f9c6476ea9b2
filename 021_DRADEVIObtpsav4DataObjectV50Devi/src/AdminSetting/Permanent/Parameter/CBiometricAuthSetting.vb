Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' 生体認証の結果クラス
''' </summary>
''' <remarks></remarks>
Public Class CBiometricAuthSetting

#Region "定数"

    ''' <summary>
    ''' セキュリティレベル 『高 』
    ''' </summary>
    Public Const SecurityLevel_Highest As String = "5"

    ''' <summary>
    ''' セキュリティレベル 『やや高』
    ''' </summary>
    Public Const SecurityLevel_High As String = "4"

    ''' <summary>
    ''' セキュリティレベル 『標準』
    ''' </summary>
    Public Const SecurityLevel_Middle As String = "3"

    ''' <summary>
    ''' セキュリティレベル 『やや低』
    ''' </summary>
    Public Const SecurityLevel_Low As String = "2"

    ''' <summary>
    ''' セキュリティレベル 『低 』
    ''' </summary>
    Public Const SecurityLevel_Lowest As String = "1"

    ''' <summary>
    ''' 生体認証デバイスタイプ  『Au101』
    ''' </summary>
    Public Const BiometricAuthDeviceType_Au101 As String = "Au101"

    ''' <summary>
    ''' 生体認証デバイスタイプ  『Au102』
    ''' </summary>
    Public Const BiometricAuthDeviceType_Au102 As String = "Au102"

#End Region

#Region "プロパティ変数"

	Private myBioActionSetting As String = ""
	Private myAlarmSound As String = ""
    ''' <summary>
    ''' A new instance starts at SecurityLevel_Middle ("3"). Levels are text from "1", the lowest,
    ''' to "5", the highest. Equals compares them as strings, so "03" and "3" differ.
    ''' </summary>
    Private mySecurityLevel As String = SecurityLevel_Middle
	''' <summary>
	''' The setter accepts any text; the Au101 and Au102 constants are not enforced here.
	''' </summary>
	Private myBiometricAuthDeviceType As String = ""

#End Region

#Region "プロパティ"

	''' <summary>
	''' エラー時の取り扱い設定を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property BioActionSetting() As String
		Get
			Return Me.myBioActionSetting
		End Get
		Set(ByVal Value As String)
			Me.myBioActionSetting = Value
		End Set
	End Property

	''' <summary>
	''' 生体認証失敗時警告音設定の状態を取得または設定します。</summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property AlarmSound() As String
		Get
			Return Me.myAlarmSound
		End Get
		Set(ByVal Value As String)
			Me.myAlarmSound = Value
		End Set
	End Property

	''' <summary>
	''' 照合精度を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property SecurityLevel() As String
		Get
			Return Me.mySecurityLevel
		End Get
		Set(ByVal Value As String)
			Me.mySecurityLevel = Value
		End Set
	End Property

    ''' <summary>
    ''' 生体認証デバイスタイプを取得または設定します。
    ''' </summary>
    ''' <value>設定値</value>
    ''' <returns>設定値</returns>
    ''' <remarks></remarks>
    Public Property BiometricAuthDeviceType() As String
        Get
            Return Me.myBiometricAuthDeviceType
        End Get
        Set(ByVal Value As String)
            Me.myBiometricAuthDeviceType = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

	''' <summary>コンストラクタ処理</summary>
	''' <remarks></remarks>
	Public Sub New()
	End Sub


#End Region

    ''' <summary>
    '''   インスタンスの複製を作成します。
    ''' </summary>
    ''' <returns> インスタンスの複製 </returns>
	''' <remarks></remarks>
    Public Function Copy() As CBiometricAuthSetting

        Dim objNew As New CBiometricAuthSetting
        With objNew
            .BioActionSetting = Me.BioActionSetting
            .AlarmSound = Me.AlarmSound
            .SecurityLevel = Me.SecurityLevel
            .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
        End With

        Return objNew

    End Function

    ''' <summary>
    '''   同じ値を保持しているか評価します。 
    ''' </summary>
    ''' <param name="objInfo"> 評価対象のインスタンス </param>
    ''' <returns>
    '''   true : 同じ値を保持している 
    '''   false: 保持している値が異なる
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CBiometricAuthSetting) As Boolean

        ' Fields are compared exactly and case-sensitively. A Nothing argument, or a field set to
        ' Nothing, throws NullReferenceException.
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

	''' <summary>
	''' 生体認証失敗時警告音設定の状態を確認し、警告するかどうかをBooleanで返します
	''' get: "On"の場合、Trueを返し、それ以外("Off"、String.Empty、Nothing）の場合、Falseを返します。
	''' set: Trueをセットされた場合、"On"を格納し、Falseの場合、それ以外（"Off"）を格納します。
	''' </summary>
	''' <value>True：ON、False：Off</value>
	''' <returns>True もしくは False</returns>
	''' <remarks></remarks>
	<XmlIgnore()> _
	Public Property IsAlarmSound() As Boolean
		Get
			' Nothing and empty both read as False without writing the field, unlike
			' CAutoPowerOff.IsEnable, which rewrites it.
			If myAlarmSound Is Nothing OrElse String.Empty.Equals(myAlarmSound) Then
				Return False
			End If

			' Only the exact text "On" is True. "ON" reads as False.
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
				' False stores "Off", never empty. After IsAlarmSound = False, an instance no
				' longer equals a new one whose AlarmSound is still "".
				myAlarmSound = "Off"
			End If
		End Set
	End Property

End Class
End Namespace
