' User control that shows and edits the internet fax part of an address entry: a destination text
' box plus checkboxes for compression, paper width and resolution. ObjectToGUI copies a CIfaxMode
' and a CCapability into the controls and enables the capability groups, and GUIToObject writes
' the same controls back into the passed objects. InitControl prepares the address input and every
' checkbox with the label and tooltip the caller passes in.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfax
#Region " Windows フォーム デザイナで生成されたコード "

    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region

    ''' <summary>
    ''' Device object held for callers through DeviceInformation; it is stored and returned as
    ''' given.
    ''' </summary>
    Private myDeviceInfo As DataObjectV613.CDevice
    '****************************************************
    ' プロパティー宣言
    '****************************************************
    Public Property DeviceInformation() As DataObjectV613.CDevice
        Get
            Return myDeviceInfo
        End Get
        Set(ByVal Value As DataObjectV613.CDevice)
            myDeviceInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Each flag maps to exactly one checkbox, and the same pairs are used in GUIToObject, so
    ''' loading and then saving without edits leaves these flags as they were.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal objIfaxMode As CIfaxMode, ByVal objCapability As CCapability)
        '送信先
        With objIfaxMode
            Me.txtAddress.Text = .ToInfo
        End With

        With objCapability
            '圧縮形式
            With .Compression
                Me.chkCompressionMMR.Checked = .IsMmr
                Me.chkCompressionMR.Checked = .IsMr
                Me.chkCompressionMH.Checked = .IsMh
                Me.chkCompressionMono.Checked = .IsJpegGray
                Me.chkCompressionColor.Checked = .IsJpegColor
            End With
            '用紙サイズ
            With .PaperCapability
                ' Paper width flags are numbered in reverse of size: width 3 is A3, width 2 is B4
                ' and width 1 is A4.
                Me.chkPaperA3.Checked = .IsFaxOriginalWidth3
                Me.chkPaperB4.Checked = .IsFaxOriginalWidth2
                Me.chkPaperA4.Checked = .IsFaxOriginalWidth1
            End With
            '解象度
            With .ResolutionCapability
                Me.chkResolution_600_600.Checked = .IsResol600_600
                Me.chkResolution_400_400.Checked = .IsResol400_400
                Me.chkResolution_200_200.Checked = .IsResol200_200
                Me.chkResolution_200_100.Checked = .IsResol200_100
            End With
        End With

        ' The groups are enabled after the values are set, so the loaded checkboxes can be edited;
        ' the address box is not affected by this call.
        Me.controlEnabled(True)
    End Sub

    ''' <summary>
    ''' The passed objects are changed in place through their members rather than replaced.
    ''' </summary>
    Public Sub GUIToObject(ByRef objIfaxMode As CIfaxMode, ByRef objCapability As CCapability)
        With objIfaxMode
            .ToInfo = Me.txtAddress.Text
        End With

        With objCapability
            ' This flag is set on every save, whatever the checkboxes say, so a capability with
            ' every box cleared is still marked as an internet fax capability.
            .IsIfaxCapability = True
            '   圧縮形式
            With .Compression
                .IsMmr = Me.chkCompressionMMR.Checked
                .IsMr = Me.chkCompressionMR.Checked
                .IsMh = Me.chkCompressionMH.Checked

                .IsJpegGray = Me.chkCompressionMono.Checked
                .IsJpegColor = Me.chkCompressionColor.Checked
            End With
            ' 用紙サイズ
            With .PaperCapability
                .IsFaxOriginalWidth3 = Me.chkPaperA3.Checked
                .IsFaxOriginalWidth2 = Me.chkPaperB4.Checked
                .IsFaxOriginalWidth1 = Me.chkPaperA4.Checked
            End With
            ' 解象度
            With .ResolutionCapability
                .IsResol600_600 = Me.chkResolution_600_600.Checked
                .IsResol400_400 = Me.chkResolution_400_400.Checked
                .IsResol200_200 = Me.chkResolution_200_200.Checked
                .IsResol200_100 = Me.chkResolution_200_100.Checked
            End With
        End With
    End Sub

    ''' <summary>
    ''' Passes the definition's ToInfo entry, the address label, the shared required-field label and
    ''' the tooltip to the address input's own setup; the twelve checkboxes below are then each set
    ''' up with the same tooltip.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Abbr.CIfaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)

        Me.txtAddress.InitControl(objDefine.ToInfo, GUI.UserComponent.PsaInputText.ControlType.TextBox, Me.lblIfaxAddress_Acs, objLabelNecessary, objToolTip)
        ' 圧縮形式
        UserComponent.CCheckBox.InitControl(Me.chkCompressionMMR, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkCompressionMR, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkCompressionMH, objToolTip)

        UserComponent.CCheckBox.InitControl(Me.chkCompressionMono, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkCompressionColor, objToolTip)
        ' 用紙サイズ
        UserComponent.CCheckBox.InitControl(Me.chkPaperA3, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkPaperB4, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkPaperA4, objToolTip)
        ' 解象度
        UserComponent.CCheckBox.InitControl(Me.chkResolution_600_600, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkResolution_400_400, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkResolution_200_200, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkResolution_200_100, objToolTip)
    End Sub

    ''' <summary>Turns the capability groups (compression, paper, resolution) on or off.</summary>
    Private Sub controlEnabled(ByVal blnEnabled As Boolean)
        Me.grpCompression.Enabled = blnEnabled
        Me.grpPaper.Enabled = blnEnabled
        Me.grpResolution.Enabled = blnEnabled
    End Sub
End Class
End Namespace
