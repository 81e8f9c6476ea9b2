' A WinForms user control that edits an IFAX program address: a destination text, an IFAX on/off
' checkbox, and compression, paper width and resolution picked from three combo boxes. Construct
' it with the device, then call InitControl to bind the controls and fill the combo items, before
' ObjectToGUI loads values, because the SelectedValue strings it assigns must match those items.
' ObjectToGUI turns each capability flag group into one combo value. GUIToObject clears every flag
' in a group and sets at most one again. The checkbox handler and the end of ObjectToGUI keep the
' combos enabled only while IFAX is checked.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfaxProgram

    ''' <summary>
    ''' Set only in the constructor and read by InitControl to build the paper size list for this
    ''' device.
    ''' </summary>
    Private myDeviceInfo As CDevice

#Region "初期処理"
    ''' <summary>コンストラクタです。</summary>
    ''' <param name="_DeviceInfo">設定を行う本体情報</param>
    Public Sub New(ByVal _DeviceInfo As CDevice)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit(_DeviceInfo)

    End Sub

    ''' <summary>初期処理です。</summary>
    ''' <param name="_DeviceInfo">設定を行う本体情報</param>
    Private Sub myInit(ByVal _DeviceInfo As CDevice)

        myDeviceInfo = _DeviceInfo

    End Sub


#End Region

#Region "制御メソッド"
    ''' <summary>Objectの値をGUIにセットする</summary>
    Public Sub ObjectToGUI(ByVal objIfaxMode As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CIfaxMode, _
                           ByVal objCapability As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CCapability)

        ' Re-enabled first so a disabled state left from an earlier load does not stay when the
        ' new object has IFAX on.
        cmbComp.Enabled = True
        cmbSize.Enabled = True
        cmbReso.Enabled = True

        With objIfaxMode

            ' IFAXプログラムアドレス
            txtAddress.Text = .ToInfo

        End With

        With objCapability
            '　IFAX設定する
            chkIfaxSetting.Checked = .IsIfaxCapability

            With .Compression '圧縮方式
                ' Flags are tested in a fixed order, so the first true one wins: with both IsMmr
                ' and IsMh true the combo shows "MMR". With no flag set it falls back to "MH", the
                ' same value GUIToObject writes when IFAX is off.
                If .IsMmr = True Then
                    cmbComp.SelectedValue = "MMR"
                ElseIf .IsMr = True Then
                    cmbComp.SelectedValue = "MR"
                ElseIf .IsMh = True Then
                    cmbComp.SelectedValue = "MH"
                Else
                    cmbComp.SelectedValue = "MH"
                End If
            End With

            With .PaperCapability
                ' Same precedence rule: width3 ("A3") beats width2 ("B4"), which beats width1
                ' ("A4"). No width flag gives "A4".
                If .IsFaxOriginalWidth3 = True Then
                    cmbSize.SelectedValue = "A3"
                ElseIf .IsFaxOriginalWidth2 = True Then
                    cmbSize.SelectedValue = "B4"
                ElseIf .IsFaxOriginalWidth1 = True Then
                    cmbSize.SelectedValue = "A4"
                Else
                    cmbSize.SelectedValue = "A4"
                End If

            End With

            With .ResolutionCapability
                ' IsResol300_300 is not tested here, so an object whose only flag is 300x300 falls
                ' to the "200_200" default.
                If .IsResol600_600 = True Then
                    cmbReso.SelectedValue = "600_600"
                ElseIf .IsResol400_400 = True Then
                    cmbReso.SelectedValue = "400_400"
                ElseIf .IsResol200_200 = True Then
                    cmbReso.SelectedValue = "200_200"
                ElseIf .IsResol200_100 = True Then
                    cmbReso.SelectedValue = "200_100"
                Else
                    cmbReso.SelectedValue = "200_200"
                End If

            End With
        End With

        ' Assigning Checked raises CheckedChanged only when the value actually changes, so this
        ' block disables the combos even when the checkbox was already unchecked.
        If chkIfaxSetting.Checked = False Then
            cmbComp.Enabled = False
            cmbSize.Enabled = False
            cmbReso.Enabled = False
        End If

    End Sub

    ''' <summary>GUIに設定した値をObjectに設定する</summary>
    Public Sub GUIToObject(ByRef objIfaxMode As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CIfaxMode, _
                           ByRef objCapability As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CCapability)
        Dim strVal As String

        With objIfaxMode
            ' IFAXプログラムアドレス
            .ToInfo = txtAddress.Text
        End With

        With objCapability
            '　IFAX設定する
            .IsIfaxCapability = chkIfaxSetting.Checked

            With .Compression '圧縮方式
                ' Clearing all three first leaves at most one compression flag true. If the combo
                ' value matches none of the strings, for example when nothing is selected, all
                ' three stay false.
                .IsMmr = False
                .IsMr = False
                .IsMh = False
                ' With IFAX off the combo selections are ignored and fixed defaults are written:
                ' MH here, width1 for paper, 200x200 for resolution.
                If chkIfaxSetting.Checked Then
                    strVal = CStr(cmbComp.SelectedValue)
                    If strVal = "MMR" Then
                        .IsMmr = True
                    ElseIf strVal = "MR" Then
                        .IsMr = True
                    ElseIf strVal = "MH" Then
                        .IsMh = True
                    End If
                Else
                    .IsMh = True
                End If
            End With

            With .PaperCapability
                ' Same clear-then-set pattern: "A3", "B4" and "A4" map to width3, width2 and
                ' width1.
                .IsFaxOriginalWidth3 = False
                .IsFaxOriginalWidth2 = False
                .IsFaxOriginalWidth1 = False
                If chkIfaxSetting.Checked Then
                    strVal = CStr(cmbSize.SelectedValue)
                    If strVal = "A3" Then
                        .IsFaxOriginalWidth3 = True
                    ElseIf strVal = "B4" Then
                        .IsFaxOriginalWidth2 = True
                    ElseIf strVal = "A4" Then
                        .IsFaxOriginalWidth1 = True
                    End If
                Else
                    .IsFaxOriginalWidth1 = True

                End If
            End With

            With .ResolutionCapability
                ' IsResol300_300 is cleared along with the others but no combo value sets it
                ' again.
                .IsResol600_600 = False
                .IsResol400_400 = False
                .IsResol300_300 = False
                .IsResol200_200 = False
                .IsResol200_100 = False
                If chkIfaxSetting.Checked() Then
                    strVal = CStr(cmbReso.SelectedValue)
                    If strVal = "600_600" Then
                        .IsResol600_600 = True
                    ElseIf strVal = "400_400" Then
                        .IsResol400_400 = True
                    ElseIf strVal = "200_200" Then
                        .IsResol200_200 = True
                    ElseIf strVal = "200_100" Then
                        .IsResol200_100 = True
                    End If
                Else
                    .IsResol200_200 = True
                End If

            End With
        End With


    End Sub

    ''' <summary>コントロールの初期化</summary>
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Address.Parameter.Abbr.CIfaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)

        ' The text box takes its input definition from objDefine.ToInfo, together with its caption
        ' label and the shared required-field label and tooltip.
        txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.Text, lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

        CCheckBox.InitControl(chkIfaxSetting, objToolTip)

        CComboBox.InitControl(Nothing, cmbComp, lblComp_Acs, objToolTip)

        CComboBox.InitControl(Nothing, cmbSize, lblSize_Acs, objToolTip)
        CComboBox.InitControl(Nothing, cmbReso, lblReso_Acs, objToolTip)


        ' Comboboxの初期設定
        CFormUtility.SetComboBoxItem(cmbComp, CProgramKey.GetCompressionItemList())
        ' Only the paper list depends on myDeviceInfo; the compression and resolution lists are
        ' fixed.
        CFormUtility.SetComboBoxItem(cmbSize, CProgramKey.GetPaperSizeItemList(myDeviceInfo))
        CFormUtility.SetComboBoxItem(cmbReso, CProgramKey.GetResolutionItemList())

    End Sub

#End Region



    ''' <summary>
    ''' Keeps the three combos editable only while IFAX is checked, matching the state ObjectToGUI
    ''' sets after a load.
    ''' </summary>
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged

        If chkIfaxSetting.Checked = True Then
            cmbComp.Enabled = True
            cmbSize.Enabled = True
            cmbReso.Enabled = True
        Else
            cmbComp.Enabled = False
            cmbSize.Enabled = False
            cmbReso.Enabled = False
        End If

    End Sub
End Class
End Namespace
