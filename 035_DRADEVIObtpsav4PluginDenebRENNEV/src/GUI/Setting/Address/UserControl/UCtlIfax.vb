' A user control for editing one Internet fax destination: an address box plus three groups of
' check boxes for compression, paper width and resolution. InitControl attaches the address box
' and every check box to the caller's required-field label and tool tip. ObjectToGUI copies a
' CIfaxMode and CCapability into the controls and then enables the groups. GUIToObject writes the
' same controls back into the passed objects.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfax
    Inherits System.Windows.Forms.UserControl

#Region " Windows フォーム デザイナで生成されたコード "

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub

	Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	''' <summary>
	''' Backing field for DeviceInformation; none of the methods shown here read it.
	''' </summary>
	Private myDeviceInfo As DataObjectV71.CDevice

	Public Property DeviceInformation() As DataObjectV71.CDevice
		Get
			Return myDeviceInfo
		End Get
		Set(ByVal Value As DataObjectV71.CDevice)
			myDeviceInfo = Value
		End Set
	End Property

	Public Sub ObjectToGUI(ByVal objIfaxMode As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CIfaxMode, ByVal objCapability As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CCapability)
		'Ifax設定
		With objIfaxMode
			'Ifaxアドレス
			txtAddress.Text = .ToInfo

		End With

		' Each check box mirrors exactly one capability flag. For paper, A3 maps to width 3, B4 to
		' width 2 and A4 to width 1, the same mapping GUIToObject uses on the way back.
		With objCapability
			With .Compression		'圧縮
				chkCompressionMMR.Checked = .IsMmr
				chkCompressionMR.Checked = .IsMr
				chkCompressionMH.Checked = .IsMh
				chkCompressionMono.Checked = .IsJpegGray
				chkCompressionColor.Checked = .IsJpegColor

			End With
			With .PaperCapability			'用紙サイズ
				chkPaperA3.Checked = .IsFaxOriginalWidth3
				chkPaperB4.Checked = .IsFaxOriginalWidth2
				chkPaperA4.Checked = .IsFaxOriginalWidth1

			End With
			With .ResolutionCapability				'解像度
				chkResolution_600_600.Checked = .IsResol600_600
				chkResolution_400_400.Checked = .IsResol400_400
				chkResolution_200_200.Checked = .IsResol200_200
				chkResolution_200_100.Checked = .IsResol200_100
			End With
		End With
		' The three capability groups are enabled here, after the values are loaded, so the user
		' can edit what was just shown.
		controlEnabled(True)
	End Sub

	''' <summary>
	''' The inverse of ObjectToGUI: each control writes back to the flag it was loaded from, so an
	''' unchanged form returns the same flag values.
	''' </summary>
	Public Sub GUIToObject(ByRef objIfaxMode As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CIfaxMode, ByRef objCapability As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CCapability)
		'Ifax設定
		'Ifaxアドレス
		objIfaxMode.ToInfo = txtAddress.Text
		With objCapability
			' Set to True whatever the check boxes show, so clearing every box still marks the
			' capability as Internet fax.
			.IsIfaxCapability = True
			With .Compression		'圧縮
				.IsMmr = chkCompressionMMR.Checked
				.IsMr = chkCompressionMR.Checked
				.IsMh = chkCompressionMH.Checked
				.IsJpegGray = chkCompressionMono.Checked
				.IsJpegColor = chkCompressionColor.Checked
			End With
			With .PaperCapability			'用紙サイズ
				.IsFaxOriginalWidth3 = chkPaperA3.Checked
				.IsFaxOriginalWidth2 = chkPaperB4.Checked
				.IsFaxOriginalWidth1 = chkPaperA4.Checked
			End With
			With .ResolutionCapability				'解像度
				.IsResol600_600 = chkResolution_600_600.Checked
				.IsResol400_400 = chkResolution_400_400.Checked
				.IsResol200_200 = chkResolution_200_200.Checked
				.IsResol200_100 = chkResolution_200_100.Checked
			End With
		End With
	End Sub

	Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Address.Parameter.Abbr.CIfaxMode,
						   ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
		' The address box takes its input rules from objDefine.ToInfo with the INFO control type.
		' It is tied to lblIfaxAddress_Acs and to the caller's shared required-field label and
		' tool tip.
		txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.INFO, lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

		' All twelve check boxes are registered with the same tool tip the caller passed in.
		CCheckBox.InitControl(chkCompressionMMR, objToolTip)
		CCheckBox.InitControl(chkCompressionMR, objToolTip)
		CCheckBox.InitControl(chkCompressionMH, objToolTip)
		CCheckBox.InitControl(chkCompressionMono, objToolTip)
		CCheckBox.InitControl(chkCompressionColor, objToolTip)

		CCheckBox.InitControl(chkPaperA3, objToolTip)
		CCheckBox.InitControl(chkPaperB4, objToolTip)
		CCheckBox.InitControl(chkPaperA4, objToolTip)

		CCheckBox.InitControl(chkResolution_600_600, objToolTip)
		CCheckBox.InitControl(chkResolution_400_400, objToolTip)
		CCheckBox.InitControl(chkResolution_200_200, objToolTip)
		CCheckBox.InitControl(chkResolution_200_100, objToolTip)
	End Sub

	''' <summary>Turns the capability groups (compression, paper, resolution) on or off.</summary>
	Private Sub controlEnabled(ByVal blnEnabled As Boolean)
		Me.grpCompression.Enabled = blnEnabled
		Me.grpPaper.Enabled = blnEnabled
		Me.grpResolution.Enabled = blnEnabled
	End Sub
#End Region
End Class
End Namespace
