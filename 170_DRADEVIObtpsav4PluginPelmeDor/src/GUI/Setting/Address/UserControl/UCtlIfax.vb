' Moves Ifax settings for an address entry between data objects and this control's text box and
' checkboxes. ObjectToGUI loads a destination address and the compression, paper and resolution
' capability flags into the controls. GUIToObject writes the same controls back into the caller's
' objects. InitControl prepares the text box and registers every checkbox with a shared tooltip.
' Each checkbox is paired with exactly one flag, and the pairing is the same in both directions,
' so a load followed by an unedited save leaves the flags as they were.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects

Namespace GUI.Setting.Address.UserControl
Partial Public Class UCtlIfax

    '====================================================================================
    ' EVENT
    '====================================================================================

    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    '====================================================================================
    ' PROPERTY
    '====================================================================================

    ''' <summary>
    ''' デバイス情報
    ''' </summary>
    Private myDeviceInfo As DataObjectV62.CDevice
    ''' <summary>
    ''' Stores whatever device object the caller assigns, and the getter hands back that same
    ''' reference.
    ''' </summary>
    Public Property DeviceInformation() As DataObjectV62.CDevice
        Get
            Return myDeviceInfo
        End Get
        Set(ByVal Value As DataObjectV62.CDevice)
            myDeviceInfo = Value
        End Set
    End Property

    '====================================================================================
    ' FUNCTION
    '====================================================================================
    ' データオブジェクト => 画面入力項目
    '====================================================================================
    Public Overloads Sub ObjectToGUI(ByVal objIfaxMode As DataObjectV62.Device.Address.Parameter.CIfaxMode, _
                                     ByVal objCapability As DataObjectV62.Device.Address.Parameter.CCapability)

        ' データオブジェクトを画面入力項目へ表示
        With objIfaxMode
            ' Both arguments must be non-null, because the first member access inside each With
            ' block would otherwise throw a NullReferenceException.
            txtAddress.Text = .ToInfo
        End With

        With objCapability

            ' -- 圧縮形式
            With .Compression
                ' Each compression box mirrors one flag; the Mono box maps to IsJpegGray and the
                ' Color box to IsJpegColor, matching the assignments in GUIToObject.
                chkCompressionMMR.Checked = .IsMmr
                chkCompressionMR.Checked = .IsMr
                chkCompressionMH.Checked = .IsMh
                chkCompressionMono.Checked = .IsJpegGray
                chkCompressionColor.Checked = .IsJpegColor
            End With

            ' -- 用紙サイズ
            With .PaperCapability
                ' The pairing is A3 to Width3, B4 to Width2 and A4 to Width1, and the reverse
                ' assignments in GUIToObject use the same pairs; swapping either side would make a
                ' round trip cross the values.
                chkPaperA3.Checked = .IsFaxOriginalWidth3
                chkPaperB4.Checked = .IsFaxOriginalWidth2
                chkPaperA4.Checked = .IsFaxOriginalWidth1

            End With

            ' -- 解像度 
            With .ResolutionCapability
                ' The four resolution flags are independent, so any combination, including none,
                ' can be shown; no exclusivity is enforced here.
                chkResolution_600_600.Checked = .IsResol600_600
                chkResolution_400_400.Checked = .IsResol400_400
                chkResolution_200_200.Checked = .IsResol200_200
                chkResolution_200_100.Checked = .IsResol200_100
            End With

            ' Loading data always re-enables the three capability groups, whatever flag values
            ' were just shown.
            controlEnabled(True)

        End With

    End Sub

    '====================================================================================
    ' データオブジェクト <= 画面入力項目
    '====================================================================================
    Public Overloads Sub GUIToObject(ByRef objIfaxMode As DataObjectV62.Device.Address.Parameter.CIfaxMode, _
                                     ByRef objCapability As DataObjectV62.Device.Address.Parameter.CCapability)

        ' 画面入力項目をデータオブジェクトへ設定
        With objIfaxMode
            ' The address text is copied verbatim, with no trimming or checking in this method.
            .ToInfo = txtAddress.Text
        End With

        With objCapability
            ' The capability is marked as Ifax unconditionally, even when every checkbox is
            ' cleared.
            .IsIfaxCapability = True

            ' -- 圧縮形式
            With .Compression
                ' These write into members of the objects the caller passed in, so the caller's
                ' own instances carry the new values after the call.
                .IsMmr = chkCompressionMMR.Checked
                .IsMr = chkCompressionMR.Checked
                .IsMh = chkCompressionMH.Checked
                .IsJpegGray = chkCompressionMono.Checked
                .IsJpegColor = chkCompressionColor.Checked
            End With

            ' -- 用紙サイズ
            With .PaperCapability
                .IsFaxOriginalWidth3 = chkPaperA3.Checked
                .IsFaxOriginalWidth2 = chkPaperB4.Checked
                .IsFaxOriginalWidth1 = chkPaperA4.Checked
            End With

            ' -- 解像度 
            With .ResolutionCapability
                .IsResol600_600 = chkResolution_600_600.Checked
                .IsResol400_400 = chkResolution_400_400.Checked
                .IsResol200_200 = chkResolution_200_200.Checked
                .IsResol200_100 = chkResolution_200_100.Checked
            End With

        End With

    End Sub

    '====================================================================================
    ' 初期化処理
    '====================================================================================
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, _
                            ByRef objLabelNecessary As System.Windows.Forms.Label, _
                            ByRef objToolTip As System.Windows.Forms.ToolTip)

        ' -- ツールチップ表示
        ' -- Ifax設定
        ' E-mailアドレス(入力)
        txtAddress.InitControl(objDefine.ToInfo, _
                               UserComponent.PsaInputText.ControlType.ctString, _
                               lblIfaxAddress_Acs, objLabelNecessary, objToolTip)
        ' -- 圧縮形式
        UserComponent.CCheckBox.InitControl(chkCompressionMMR, objToolTip)
        ' This list of checkboxes mirrors the ones in ObjectToGUI and GUIToObject, so a new
        ' capability box needs an entry in all three places.
        UserComponent.CCheckBox.InitControl(chkCompressionMR, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionMH, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionMono, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionColor, objToolTip)

        ' -- 用紙サイズ
        UserComponent.CCheckBox.InitControl(chkPaperA3, objToolTip)
        UserComponent.CCheckBox.InitControl(chkPaperB4, objToolTip)
        UserComponent.CCheckBox.InitControl(chkPaperA4, objToolTip)

        ' -- 解像度
        UserComponent.CCheckBox.InitControl(chkResolution_600_600, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_400_400, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_200_200, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_200_100, objToolTip)

    End Sub

    ''' <summary>Turns the capability groups (compression, paper, resolution) on or off.</summary>
    Private Sub controlEnabled(ByVal blnEnabled As Boolean)
        ' Disabling a group box also disables the checkboxes it contains, so these three
        ' assignments switch every capability box at once.
        Me.grpCompression.Enabled = blnEnabled
        Me.grpPaper.Enabled = blnEnabled
        Me.grpResolution.Enabled = blnEnabled
    End Sub

End Class
End Namespace
