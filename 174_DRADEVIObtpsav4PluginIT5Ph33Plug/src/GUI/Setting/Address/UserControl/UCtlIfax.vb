' Shows an Internet fax destination address and its supported compression, paper and resolution
' options, and writes user edits back into the same objects. InitControl prepares the address text
' box and every check box with the shared tooltip (and, for the address, the required-field
' label). ObjectToGUI then copies a CIfaxMode address and CCapability flags into the controls and
' enables the three option groups. GUIToObject reads the same controls back into the caller's
' objects using the same field-to-control pairing, so a load followed by a save returns unchanged
' flags. DeviceInformation only stores a CDevice for the caller and takes no part in the mapping.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address


Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfax

    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Backing store for DeviceInformation; set and returned as is, with no null check or copy.
    ''' </summary>
    Private myDeviceInfo As CDevice
    ''' <summary>
    ''' デバイス情報
    ''' </summary>
    Public Property DeviceInformation() As CDevice
        Get
            Return myDeviceInfo
        End Get
        Set(ByVal value As CDevice)
            myDeviceInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Mapping data from object to GUI
    ''' </summary>
    ''' <param name="objIfaxMode"></param>
    ''' <param name="objCapability"></param>
    ''' <remarks></remarks>
    Public Sub ObjectToGUI(ByVal objIfaxMode As CIfaxMode, ByVal objCapability As CCapability)
        'グループ「インターネットファクス設定」
        With objIfaxMode
            ' The destination address text comes only from ToInfo; GUIToObject writes the box back
            ' to the same property.
            txtAddress.Text = .ToInfo
        End With 'objIfaxMode
        With objCapability
            '圧縮形式
            With .Compression
                ' Each compression flag maps one-to-one to a check box; GUIToObject uses the
                ' identical pairing in reverse.
                chkCompressionMMR.Checked = .IsMmr
                chkCompressionMR.Checked = .IsMr
                chkCompressionMH.Checked = .IsMh
                chkCompressionMono.Checked = .IsJpegGray
                chkCompressionColor.Checked = .IsJpegColor
            End With 'objCapability.Compression
            '用紙サイズ
            With .PaperCapability
                ' Paper widths are paired by index: Width3 with A3, Width2 with B4, Width1 with
                ' A4. Changing this order here without changing it in GUIToObject would swap sizes
                ' on save.
                chkPaperA3.Checked = .IsFaxOriginalWidth3
                chkPaperB4.Checked = .IsFaxOriginalWidth2
                chkPaperA4.Checked = .IsFaxOriginalWidth1
            End With 'objCapability.PaperCapability
            '解像度
            With .ResolutionCapability
                chkResolution_600_600.Checked = .IsResol600_600
                chkResolution_400_400.Checked = .IsResol400_400
                chkResolution_200_200.Checked = .IsResol200_200
                chkResolution_200_100.Checked = .IsResol200_100
            End With 'objCapability.ResolutionCapability

            ' The option groups are turned on after every load, whatever flags were read, so the
            ' user can always edit them once data is shown.
            controlEnabled(True)
        End With 'objCapability
    End Sub

    ''' <summary>
    ''' Switches the capability groups (compression, paper, resolution) on or off.
    ''' </summary>
    Private Sub controlEnabled(ByVal blnEnabled As Boolean)
        ' All three groups share one flag, so they are always enabled or disabled together.
        grpCompression.Enabled = blnEnabled
        grpPaper.Enabled = blnEnabled
        grpResolution.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Mapping data from GUI to object
    ''' </summary>
    ''' <param name="objIfaxMode"></param>
    ''' <param name="objCapability"></param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objIfaxMode As CIfaxMode, ByRef objCapability As CCapability)
        ' The parameters are ByRef but never reassigned; the caller's existing objects are changed
        ' in place.
        With objIfaxMode
            .ToInfo = txtAddress.Text
        End With 'objIfaxMode
        With objCapability
            ' Saving always marks the capability as an Internet fax capability, even if every
            ' check box below is cleared.
            .IsIfaxCapability = True

            With .Compression
                .IsMmr = chkCompressionMMR.Checked
                .IsMr = chkCompressionMR.Checked
                .IsMh = chkCompressionMH.Checked
                .IsJpegGray = chkCompressionMono.Checked
                .IsJpegColor = chkCompressionColor.Checked
            End With 'objCapability.Compression

            ' Reverse of the paper pairing in ObjectToGUI: A3 to Width3, B4 to Width2, A4 to
            ' Width1.
            With .PaperCapability
                .IsFaxOriginalWidth3 = chkPaperA3.Checked
                .IsFaxOriginalWidth2 = chkPaperB4.Checked
                .IsFaxOriginalWidth1 = chkPaperA4.Checked
            End With 'objCapability.PaperCapability

            With .ResolutionCapability
                .IsResol600_600 = chkResolution_600_600.Checked
                .IsResol400_400 = chkResolution_400_400.Checked
                .IsResol200_200 = chkResolution_200_200.Checked
                .IsResol200_100 = chkResolution_200_100.Checked
            End With 'objCapability.ResolutionCapability

        End With 'objCapability
    End Sub


    ''' <summary>
    ''' Initialize control
    ''' </summary>
    ''' <param name="objDefine"></param>
    ''' <param name="objLabelNecessary"></param>
    ''' <param name="objToolTip"></param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, _
                           ByRef objLabelNecessary As System.Windows.Forms.Label, _
                           ByRef objToolTip As System.Windows.Forms.ToolTip)
        With objDefine
            ' The address box is set up as required, takes its settings from the define's ToInfo,
            ' and is tied to lblIfaxAddress_Acs and the shared necessary-field label.
            txtAddress.InitControl(.ToInfo, _
                                   PsaInputText.ControlType.Required, _
                                   lblIfaxAddress_Acs, _
                                   objLabelNecessary, _
                                   objToolTip)

            ' Each of the twelve check boxes is given the same tooltip; none uses a value from
            ' objDefine.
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
        End With 'objDefine

    End Sub
End Class
End Namespace
