' Adapts the security section of the admin setting screen, an MfpSecurityInfo control, to the
' per-setting calls keyed by CConst.TypeAdminSetting: read display data or value, find a child
' control, read a default, show a panel, write back and initialise. Most methods first cast the
' passed control, and no Select matches any enum value, so the getters return String.Empty or
' Nothing and the rest leave the control and setting objects as they are.
Option Strict On
Imports BussinessLogic = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.BussinessLogic
Namespace GUI.MdiChild.AdminSetting.Common.Process
	''' <summary>セキュリティ情報クラス</summary>
	Public Class CSecurityInfo

		''コンストラクタ
		Public Sub New()
		End Sub

		''' <summary>
		''' CType on a reference type throws InvalidCastException when the control is not an
		''' MfpSecurityInfo, and turns Nothing into Nothing.
		''' </summary>
		Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpSecurityInfo
			Return CType(objControl, MfpSecurityInfo)
		End Function

		''' <summary>
		'''  画面上の表示なし
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		''' <returns>表示なし</returns>
		Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim strReturn As String = String.Empty
			' The cast runs even though the Select has no cases, so a control of the wrong type
			' still makes this call throw.
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
			Return strReturn
		End Function

		''' <summary>
		'''  画面上の表示なし
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		''' <returns>表示なし</returns>
		Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim strReturn As String = String.Empty
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
			Return strReturn
		End Function

		''' <summary>
		'''  コントロールタイプの取得 (画面上の表示なし)
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		''' <returns>コントロール (取得) (画面上の表示なし)</returns>
		Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
			' Returns Nothing for every enmType once the cast has succeeded.
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
			Return Nothing
		End Function

		''' <summary>
		'''  デフォルトデータの取得
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting">オリジナルデータ</param>
		''' <param name="enmType">タイプ名</param>
		''' <returns>デフォルトデータ (画面上の表示なし)</returns>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, _
																					ByVal objControl As System.Windows.Forms.Control) As String
			Dim strReturn As String = String.Empty
			' Reads the setting object rather than the control; objControl is not cast here, and
			' every enmType gives String.Empty.
			With objOriginalDeviceAdminSetting
				Select Case enmType
				End Select
			End With
			Return strReturn
		End Function

		''' <summary>
		'''  コントロール表示
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
			' Nothing is shown for any enmType; only the cast has an effect.
			With GetControlType(objControl)
				Select Case enmType
				End Select
			End With
		End Sub

		''' <summary>
		'''  GUI情報を設定情報オブジェクトに書き込み
		''' </summary>
		''' <param name="objDeviceAdminSetting">オリジナルのデバイス管理者設定情報オブジェクト</param>
		Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
		End Sub


		''' <summary>
        '''  コントロールの サイズ 初期化
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="objParameterInfo">Spread内容</param>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            ' Only the cast runs, so this succeeds for an MfpSecurityInfo and throws
            ' InvalidCastException otherwise.
            With GetControlType(objControl)
            End With
        End Sub

		''' <summary>
		'''  アイテム定義
		''' </summary>
		''' <param name="enmType">タイプ名</param>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
			' Returns Nothing for every enmType.
			Select Case enmType
			End Select
			Return Nothing
		End Function

	End Class
End Namespace
