' Edits one internet-fax destination: its address and its capability choices for compression,
' original width and resolution. The constructor stores the device info, which InitControl later
' uses to build the paper-size list. InitControl fills the combo boxes before ObjectToGUI selects
' values in them. ObjectToGUI turns the capability flags into combo keys, and GUIToObject turns
' the keys back into flags. When the capability checkbox is off, the combos are disabled and fixed
' defaults are saved; the CheckedChanged handler keeps them in step while the user edits.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfaxProgram
    ''' <summary>
    ''' Set only by the constructor and read only in InitControl, where it decides which paper sizes
    ''' the size combo offers.
    ''' </summary>
    Private myDeviceInfo As CDevice

    Public Sub New(ByVal _DeviceInfo As CDevice)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_DeviceInfo)

    End Sub

    Private Sub myInit(ByVal _DeviceInfo As CDevice)
        myDeviceInfo = _DeviceInfo
    End Sub

    Public Sub ObjectToGUI(ByVal objIfaxMode As CIfaxMode, ByVal objCapability As CCapability)
        'コントロールに値を設定する。

        '可変コントロール
        cmbComp.Enabled = True
        ' Re-enabled first so a disabled state left by an earlier load does not carry over; the
        ' block at the end disables them again if the capability is off.
        cmbSize.Enabled = True
        cmbReso.Enabled = True

        With objIfaxMode
            txtAddress.Text = .ToInfo

        End With

        With objCapability
            chkIfaxSetting.Checked = .IsIfaxCapability

            With .Compression
                ' The checks run from strongest to weakest, so the first true flag wins: with
                ' IsMmr and IsMh both true the combo shows "MMR". With no flag set it falls back
                ' to "MH", the same value GUIToObject saves when the capability is off.
                If .IsMmr Then
                    cmbComp.SelectedValue = "MMR"
                ElseIf .IsMr Then
                    cmbComp.SelectedValue = "MR"
                ElseIf .IsMh Then
                    cmbComp.SelectedValue = "MH"
                Else
                    cmbComp.SelectedValue = "MH"
                End If
            End With

            With .PaperCapability
                ' The widest original wins (A3, then B4, then A4), and A4 is the fallback when no
                ' width flag is set.
                If .IsFaxOriginalWidth3 Then
                    cmbSize.SelectedValue = "A3"
                ElseIf .IsFaxOriginalWidth2 Then
                    cmbSize.SelectedValue = "B4"
                ElseIf .IsFaxOriginalWidth1 Then
                    cmbSize.SelectedValue = "A4"
                Else
                    cmbSize.SelectedValue = "A4"
                End If
            End With

            With .ResolutionCapability
                ' The highest resolution wins. IsResol300_300 has no combo key, so a capability
                ' with only that flag set loads as "200_200".
                If .IsResol600_600 Then
                    cmbReso.SelectedValue = "600_600"
                ElseIf .IsResol400_400 Then
                    cmbReso.SelectedValue = "400_400"
                ElseIf .IsResol200_200 Then
                    cmbReso.SelectedValue = "200_200"
                ElseIf .IsResol200_100 Then
                    cmbReso.SelectedValue = "200_100"
                Else
                    cmbReso.SelectedValue = "200_200"
                End If
            End With

        End With

        ' Setting Checked above raises CheckedChanged only when the value actually changes, so
        ' this explicit disable also covers a checkbox that was already unchecked.
        If chkIfaxSetting.Checked = False Then
            cmbComp.Enabled = False
            cmbSize.Enabled = False
            cmbReso.Enabled = False
        End If

    End Sub

    Public Sub GUIToObject(ByRef objIfaxMode As CIfaxMode, ByRef objCapability As CCapability)
        'GUIに設定された値をインスタンスオブジェクトに設定する。
        With objIfaxMode
            .ToInfo = txtAddress.Text
        End With

        With objCapability
            'インターネット設定する
            .IsIfaxCapability = chkIfaxSetting.Checked

            ' Every flag is cleared first so at most one stays true. If the combo holds a value
            ' other than the three keys, all three stay false.
            With .Compression
                .IsMmr = False
                .IsMr = False
                .IsMh = False

                Dim CompStr As String
                If chkIfaxSetting.Checked Then
                    CompStr = CStr(cmbComp.SelectedValue)
                    If CompStr = "MMR" Then
                        .IsMmr = True
                    ElseIf CompStr = "MR" Then
                        .IsMr = True
                    ElseIf CompStr = "MH" Then
                        .IsMh = True
                    End If
                Else
                    'インターネット設定できないので初期値設定する
                    .IsMh = True
                End If
            End With
            ' Same pattern as compression; with the capability off, A4 (width 1) is saved
            ' regardless of the combo.
            With .PaperCapability
                .IsFaxOriginalWidth3 = False
                .IsFaxOriginalWidth2 = False
                .IsFaxOriginalWidth1 = False

                Dim PageStr As String
                If chkIfaxSetting.Checked Then
                    PageStr = CStr(cmbSize.SelectedValue)
                    If PageStr = "A3" Then
                        .IsFaxOriginalWidth3 = True
                    ElseIf PageStr = "B4" Then
                        .IsFaxOriginalWidth2 = True
                    ElseIf PageStr = "A4" Then
                        .IsFaxOriginalWidth1 = True
                    End If
                Else
                    'インターネット設定できないので初期値設定する
                    .IsFaxOriginalWidth1 = True 'A4

                End If
            End With

            With .ResolutionCapability

                ' IsResol300_300 is cleared along with the rest, and no key sets it, so saving
                ' always drops that flag.
                .IsResol600_600 = False
                .IsResol400_400 = False
                .IsResol300_300 = False
                .IsResol200_200 = False
                .IsResol200_100 = False

                If chkIfaxSetting.Checked Then
                    Dim ResoStr As String = CStr(cmbReso.SelectedValue)
                    If ResoStr = "600_600" Then
                        .IsResol600_600 = True
                    ElseIf ResoStr = "400_400" Then
                        .IsResol400_400 = True
                    ElseIf ResoStr = "200_200" Then
                        .IsResol200_200 = True
                    ElseIf ResoStr = "200_100" Then
                        .IsResol200_100 = True
                    End If
                Else
                    'インターネット設定できないので初期値設定する
                    .IsResol200_200 = True
                End If
            End With
        End With

    End Sub

    ''' <summary>
    ''' Call this before ObjectToGUI: the combos are selected by value, so their item lists must
    ''' already be loaded from CProgramKey.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Address.Parameter.Abbr.CIfaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        '初期化処理

        'E-mail Address
        txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.Char, lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

        'インターネットファクス設定する
        Call CCheckBox.InitControl(chkIfaxSetting, objToolTip)

        '圧縮形式
        Call CComboBox.InitControl(Nothing, cmbComp, lblComp_Acs, objToolTip)

        '原稿寸法
        Call CComboBox.InitControl(Nothing, cmbSize, lblSize_Acs, objToolTip)

        '解像度
        Call CComboBox.InitControl(Nothing, cmbReso, lblReso_Acs, objToolTip)

        'コンボボックスの内容を設定
        CFormUtility.SetComboBoxItem(cmbComp, CProgramKey.GetCompressionItemList())
        ' Depends on myDeviceInfo, so this works only after the constructor has run; the other two
        ' lists take no device input.
        CFormUtility.SetComboBoxItem(cmbSize, CProgramKey.GetPaperSizeItemList(myDeviceInfo))
        CFormUtility.SetComboBoxItem(cmbReso, CProgramKey.GetResolutionItemList())

    End Sub

    ''' <summary>
    ''' Mirrors the enable/disable logic in ObjectToGUI for changes the user makes to the checkbox.
    ''' </summary>
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged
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
