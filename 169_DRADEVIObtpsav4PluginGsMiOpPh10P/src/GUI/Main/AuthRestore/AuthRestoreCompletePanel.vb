' Final page of the authentication restore wizard, shown after the restore has run. Assigning
' AuthRestoreSetting stores the result and at once sets the log button's visibility and the
' failure text from it. The log button then opens the restore log file. The page allows only Next,
' captioned as completion, with Back and Cancel disabled.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV345.DataExchange
Imports DRADEVIO.bt.psa.v4.SdkLibV345.ComSequence
Imports DRADEVIO.bt.psa.v4.PSLibrary.Util
Imports System.IO
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.CardLibStorage
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV345

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreCompletePanel
	Inherits System.Windows.Forms.UserControl
	Implements IWizardPanel
	''' <summary>リストア中のTrc情報</summary>
	Private m_AuthRestoreSetting As AuthRestoreSetting

	''' <summary>エラー詳細情報の過剰ログ警告</summary>
	Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

	''' <summary>
	''' コンストラクタ
	''' </summary>
	Public Sub New()
		' この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。
		Me.initControl()

	End Sub

	''' <summary>認証設定リストアで行われた内容のプロパティ</summary>
	Public Property AuthRestoreSetting() As AuthRestoreSetting
		Get
			Return m_AuthRestoreSetting
		End Get
		Set(ByVal Value As AuthRestoreSetting)
			'設定
			m_AuthRestoreSetting = Value

			'ボタンへのデータセット
			dataSetToBtn()
		End Set
	End Property

	''' <summary>
	''' Decides visibility in order. Local file management always hides the button. A successful run
	''' hides it. A failed run hides it only for the five conflict codes and shows it for any other
	''' code. Example: failure with CONFLICT_MARKETAREA hides it, but if OpenApiErrorInfo is also
	''' the over-limit key, the later check shows it again.
	''' </summary>
	Private Sub dataSetToBtn()

		' The setting must already be assigned: the With reads ManagementInfo from it, so
		' assigning Nothing fails here.
		With m_AuthRestoreSetting.ManagementInfo
			'フラグの設定( Trueの時に非表示 False=表示 )
			If .IsLocalFileManagement Then
				btnLog_Acs.Visible = False
			Else
				If m_AuthRestoreSetting.EndWithSuccess = False Then

					' These SDK error codes hide the log button. All other failures show it. (SdkLib V345 names
					' none of the numbered codes: these are the five the sibling plug-ins hide the button for.)
					Select Case m_AuthRestoreSetting.LastErrorInfo
						Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA _
					  , CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER _
					  , CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE _
					  , CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE _
					  , CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
							btnLog_Acs.Visible = False
						Case Else
							btnLog_Acs.Visible = True
					End Select

					' Runs after the Select so it can override a hidden result; it also shows a
					' modal error message while the property is being set.
					If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
						Dim message As New CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
						message.ShowErrorMsg("Message_OverInspectLogLimit", "")
						btnLog_Acs.Visible = True
					End If

				Else
					btnLog_Acs.Visible = False
				End If
			End If

			' Only failure rewrites the label, and this happens even under local file management;
			' on success the designer's text stays.
			If m_AuthRestoreSetting.EndWithSuccess = False Then
				lblResult_No.Text = CResource.GetResource("Message_WriteError", "", "")
			End If
		End With


	End Sub

	''' <summary>
	''' Cancelボタン用キャプション（空文字）
	''' </summary>
	Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
		Get
			Return ""
		End Get
	End Property

	''' <summary>
	''' Nextボタン用キャプション
	''' </summary>
	Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
		Get
			Return CResource.GetResource("btnComplete_AcsD", "", "")
		End Get
	End Property

	''' <summary>
	''' Backボタン制御用
	''' </summary>
	Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
		Get
			Return False
		End Get
	End Property

	''' <summary>
	''' Cancelボタン制御用
	''' </summary>
	Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
		Get
			Return False
		End Get
	End Property

	''' <summary>
	''' Nextボタン制御用
	''' </summary>
	Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' コントロールの初期化を行う
	''' </summary>
	Private Sub initControl()
		CFormUtility.SetControlStyle(Me, ToolTip1)
	End Sub

	''' <summary>
	''' Next処理
	''' </summary>
	Public Event OnNextEvent(ByVal sendObj As IWizardPanel) Implements IWizardPanel.OnNextEvent

#Region " イベントハンドラ "
	''' <summary>
	''' With the button hidden this never runs, so the log is reachable only in the cases
	''' dataSetToBtn shows it for.
	''' </summary>
	Private Sub btnLog_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
		' A missing log file makes the click do nothing rather than let Process.Start fail; an
		' existing file opens in the shell's associated application.
		If File.Exists(m_AuthRestoreSetting.LogFilename) Then
			System.Diagnostics.Process.Start(m_AuthRestoreSetting.LogFilename)
		End If
	End Sub


#End Region
End Class
End Namespace
