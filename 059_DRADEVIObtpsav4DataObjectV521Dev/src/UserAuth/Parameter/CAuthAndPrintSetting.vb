' Stores the auto-print setting for printing a logged-in user's stored data as four strings
' serialized under AuthAndPrintSetting: an On/Off switch, what to do with jobs that have no
' logged-in user, whether to print all or single, and the action after login. The constructor sets
' Off, Print, Single and MainDisplay. Copy transfers all four values to a new instance, and Equals
' checks them in declaration order, stopping at the first mismatch. IsAuthAndPrintEnable gives a
' Boolean view of the switch and is excluded from XML.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：オートプリント（ログインユーザーの蓄積データ印刷）設定クラス
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="AuthAndPrintSetting")> _
	Public Class CAuthAndPrintSetting

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myAuthAndPrintEnable As String
		''' <summary>
		''' Meant for PUBLICUSERJOB_Print or PUBLICUSERJOB_Store; the setter does not restrict it.
		''' </summary>
		Private myPublicUserJob As String
		''' <summary>
		''' Meant for AUTHANDPRINTACTION_All or AUTHANDPRINTACTION_Single.
		''' </summary>
		Private myAuthAndPrintAction As String
		''' <summary>
		''' Meant for one of the three AUTHDEFAULTACTION_ constants.
		''' </summary>
		Private myAuthDefaultAction As String

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Public Const FUNC_COMMON_ON As String = "On"
		Public Const FUNC_COMMON_OFF As String = "Off"

		Public Const PUBLICUSERJOB_Print As String = "Print"
		Public Const PUBLICUSERJOB_Store As String = "Store"

		Public Const AUTHANDPRINTACTION_All As String = "All"
		Public Const AUTHANDPRINTACTION_Single As String = "Single"

		Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
		Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
		Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"

		''' <summary>
		''' ログインユーザーの蓄積データ印刷機能
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthAndPrintEnable() As String
			Get
				Return myAuthAndPrintEnable
			End Get
			Set(ByVal Value As String)
				myAuthAndPrintEnable = Value
			End Set
		End Property

		''' <summary>
		''' ログインユーザー無しのジョブ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PublicUserJob() As String
			Get
				Return myPublicUserJob
			End Get
			Set(ByVal Value As String)
				myPublicUserJob = Value
			End Set
		End Property

		''' <summary>
		''' 印刷指定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthAndPrintAction() As String
			Get
				Return myAuthAndPrintAction
			End Get
			Set(ByVal Value As String)
				myAuthAndPrintAction = Value
			End Set
		End Property

		''' <summary>
		''' ログイン後の動作
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthDefaultAction() As String
			Get
				Return myAuthDefaultAction
			End Get
			Set(ByVal Value As String)
				myAuthDefaultAction = Value
			End Set
		End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

			myAuthAndPrintEnable = FUNC_COMMON_OFF
			myPublicUserJob = PUBLICUSERJOB_Print
			myAuthAndPrintAction = AUTHANDPRINTACTION_Single
			myAuthDefaultAction = AUTHDEFAULTACTION_MainDisplay

		End Sub


		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthAndPrintSetting

			Dim objInfo As CAuthAndPrintSetting
			objInfo = New CAuthAndPrintSetting()
			With objInfo
				.AuthAndPrintEnable = AuthAndPrintEnable
				.PublicUserJob = PublicUserJob
				.AuthAndPrintAction = AuthAndPrintAction
				.AuthDefaultAction = AuthDefaultAction
			End With

			Return objInfo
		End Function


		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthAndPrintSetting) As Boolean
			With objInfo
				' Comparisons are ordinal and case-sensitive, so a switch stored as "on" differs
				' from "On" here even though IsAuthAndPrintEnable reads both as True.
				If Not Me.AuthAndPrintEnable.Equals(.AuthAndPrintEnable) Then
					Return False
				End If
				If Not Me.PublicUserJob.Equals(.PublicUserJob) Then
					Return False
				End If
				If Not Me.AuthAndPrintAction.Equals(.AuthAndPrintAction) Then
					Return False
				End If
				If Not Me.AuthDefaultAction.Equals(.AuthDefaultAction) Then
					Return False
				End If
			End With
			Return True
		End Function


		''' <summary>
		''' ログインユーザの蓄積データ印刷機能
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsAuthAndPrintEnable() As Boolean
			Get
				' Nothing or empty counts as off, and nothing is written back to the field.
				If myAuthAndPrintEnable Is Nothing OrElse myAuthAndPrintEnable.Length = 0 Then
					Return False
				Else
					' Upper-casing both sides makes the test case-insensitive, so "on", "ON" and
					' "On" all give True; any other text, such as "Yes", gives False.
					If myAuthAndPrintEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
						Return True
					Else
						Return False
					End If
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter stores only the exact constants, so values written this way match in
				' Equals against other instances set the same way.
				If Value = True Then
					myAuthAndPrintEnable = FUNC_COMMON_ON
				Else
					myAuthAndPrintEnable = FUNC_COMMON_OFF
				End If
			End Set
		End Property

	End Class

End Namespace
