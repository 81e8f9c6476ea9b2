' Gives an MfpIPFilteringInfo screen the same Shared entry points that the other admin-setting
' process classes provide: display value, Spread text, control lookup, default, visibility, save
' and init, keyed by CConst.TypeAdminSetting. Every Select Case is empty, so no item type is
' recognised. The getters return the empty string or Nothing, and the other members change
' nothing. Most methods still cast the screen through GetControlType, so passing another control
' type raises InvalidCastException.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

	Public Class CIPFilteringInfo

		''' <summary>
		''' ファンクションボタン選択処理：画面の型を取得する
		''' </summary>
		''' <param name="objControl">ファンクションボタンが押下された画面(base)</param>
		''' <returns>στこの画面の型にCASTした画面(現在の型)</returns>
		''' <remarks></remarks>
		Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpIPFilteringInfo
			' CType throws InvalidCastException for a control that is not an MfpIPFilteringInfo;
			' Nothing passes through as Nothing.
			Return CType(objControl, MfpIPFilteringInfo)
		End Function

		''' <summary>
		''' 表示用データを取得する
		''' </summary>
		''' <param name="objControl">処理の一部を全てCallしているControl(コントロールを持っている画面)</param>
		''' <param name="enmType">Objectタイプ名</param>
		''' <returns>取得データ(引数のオブジェクトのデータ)</returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim ret As String = ""
			Dim obj As MfpIPFilteringInfo = GetControlType(objControl)

			' There are no Case branches, so for every enmType the result stays the empty string.
			Select Case enmType
			End Select

			obj = Nothing
			Return ret
		End Function


		''' <summary>
		''' Spread表示用データを取得する
		''' </summary>
		''' <param name="objControl">画面</param>
		''' <param name="enmType">取得対象項目</param>
		''' <returns>取得データ(引数のオブジェクトのデータ)</returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim ret As String = ""
			Dim obj As MfpIPFilteringInfo = GetControlType(objControl)

			' As in GetDisplayData, the Spread text is the empty string for every item.
			Select Case enmType
			End Select

			obj = Nothing
			Return ret
		End Function


		''' <summary>
		''' Utility画面用データを取り出す
		''' </summary>
		''' <param name="objControl">MburControl</param>
		''' <param name="enmType">取得対象項目</param>
		''' <returns>取得データ(Utilityの値)</returns>
		''' <remarks></remarks>
		Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
			Dim obj As MfpIPFilteringInfo = GetControlType(objControl)
			' Returns Nothing for every item, so a caller that uses the returned control must
			' handle Nothing.
			Select Case enmType
			End Select

			obj = Nothing
			Return Nothing
		End Function

		''' <summary>
		''' Default取得処理
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting">機器から取得した元データを持っているObject</param>
		''' <param name="enmType">取得対象項目</param>
		''' <returns>取得データ(Defaultの値)</returns>
		''' <remarks></remarks>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
			Dim ret As String = ""
			' Unlike CFtpSetting, this GetDefaultData takes no CParameterInfo. The empty Select
			' below leaves the default as the empty string for every item.
			Dim objOri As CDeviceAdminSetting = objOriginalDeviceAdminSetting


			Select Case enmType
			End Select

			objOri = Nothing
			Return ret
		End Function


		''' <summary>
		''' 対象のパネルを可視状態にする
		''' </summary>
		''' <param name="objControl">画面</param>
		''' <param name="enmType">取得対象項目</param>
		''' <remarks></remarks>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
			' No control is made visible for any item; only the cast can raise an error.
			Dim obj As MfpIPFilteringInfo = GetControlType(objControl)

			Select Case enmType
			End Select

			obj = Nothing
		End Sub

		''' <summary>
		''' GUI状態をObjectに反映する
		''' </summary>
		''' <param name="objControl">Objectに保持するデータを格納しているControl</param>
		''' <param name="objDeviceAdminSetting">Objectに保持するデータに値を格納するObject</param>
		''' <remarks></remarks>
		Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
		End Sub

		''' <summary>
		''' コントロールに初期値(画面項目、ToolTipテキスト)を設定する
		''' </summary>
		''' <param name="objControl">処理の一部を全てCallしているControl(コントロールを持っている画面)</param>
		''' <param name="objParameterInfo">パラメータ情報を格納しているObject</param>
		''' <remarks>成功：True、失敗：False</remarks>
		Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
			' The cast is the only work done here. The call succeeds only for an
			' MfpIPFilteringInfo or Nothing, and no control is initialised.
			Dim obj As MfpIPFilteringInfo = GetControlType(objControl)

			obj = Nothing
		End Sub

		''' <summary>
		''' 入力値チェック定義情報を取得する
		''' </summary>
		''' <param name="enmType">コントロール名</param>
		''' <returns>入力値チェック定義情報</returns>
		''' <remarks>成功：定義情報</remarks>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
			' Returns Nothing for every item, so this screen gets no input-check definition.
			Select Case enmType
			End Select

			Return Nothing
		End Function

	End Class
End Namespace
