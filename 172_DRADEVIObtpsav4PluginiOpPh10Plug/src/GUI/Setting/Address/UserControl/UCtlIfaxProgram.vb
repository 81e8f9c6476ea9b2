' A user control for one address entry's Internet fax settings: the destination address, an on/off
' checkbox, and compression, paper size and resolution chosen in three combo boxes. The
' constructor stores the device, InitControl fills the combo lists (the paper sizes come from that
' device), and ObjectToGUI then selects items by value strings such as "MMR" or "A3". ObjectToGUI
' turns the stored flags into one selection per group, and GUIToObject clears each group's flags
' and sets at most one from the current selection. While the checkbox is off, the combos are
' disabled and GUIToObject stores the defaults MH, A4 and 200_200.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl

Public Class UCtlIfaxProgram

#Region "メンバー変数"


    ''' <summary>
    ''' Device given to the constructor; its only use is building the paper size list in
    ''' InitControl.
    ''' </summary>
    Private myDeviceInfo As DataObjectV40.CDevice

#End Region

#Region "コンストラクタ"


    Public Sub New(ByVal _DeviceInfo As DataObjectV40.CDevice)
        MyBase.New()

        'この呼び出しはデザイナーで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_DeviceInfo)
    End Sub


#End Region

#Region "初期化処理"

    Private Sub myInit(ByVal _DeviceInfo As DataObjectV40.CDevice)
        myDeviceInfo = _DeviceInfo
    End Sub

#End Region

#Region "Property＆メソッド"


    ''' <summary>
    ''' Object→GUI
    ''' </summary>
    ''' <param name="objIfaxMode"></param>
    ''' <param name="objCapability"></param>
    ''' <remarks></remarks>
    Public Sub ObjectToGUI(ByVal objIfaxMode As DataObjectV40.Device.Address.Parameter.CIfaxMode, _
                       ByVal objCapability As DataObjectV40.Device.Address.Parameter.CCapability)

        ' Combos start enabled and are disabled again at the end only if the stored capability is
        ' off.
        cmbComp.Enabled = True
        cmbSize.Enabled = True
        cmbReso.Enabled = True

        With objIfaxMode
            txtAddress.Text = .ToInfo
        End With

        With objCapability
            ' インターネットファックス機能を使う場合は受信も送信も利用可能な
            ' 場合のみ 機能としてオンにできる
            chkIfaxSetting.Checked = .IsIfaxCapability
            ' 圧縮方式
            With .Compression
                ' The first flag found wins, so if both IsMmr and IsMr are set, MMR is shown; with
                ' no flag set, MH is the fallback.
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
            ' 用紙設定
            With .PaperCapability
                ' The widest flag wins (Width3 to A3, Width2 to B4, Width1 to A4); with none set,
                ' A4 is shown.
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
            ' 解像度設定
            With .ResolutionCapability
                ' Checked in the order 600, 400, 200x200, 200x100; a value whose only flag is
                ' IsResol300_300 falls to the 200_200 default.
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

        ' Needed because CheckedChanged fires only when the state changes; if the box was already
        ' unchecked, the handler would not run and the combos would stay enabled from the top of
        ' this method.
        If Not chkIfaxSetting.Checked Then
            cmbComp.Enabled = False
            cmbSize.Enabled = False
            cmbReso.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' GUI→Object
    ''' </summary>
    ''' <param name="objIfaxMode"></param>
    ''' <param name="objCapability"></param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objIfaxMode As DataObjectV40.Device.Address.Parameter.CIfaxMode, _
                       ByRef objCapability As DataObjectV40.Device.Address.Parameter.CCapability)

        ' The parameters are ByRef, but only their properties are set; the caller's references are
        ' never replaced.
        With objIfaxMode
            .ToInfo = txtAddress.Text
        End With

        With objCapability
            ' インターネットファックス機能を使う場合は受信も送信も利用可能な
            ' 場合のみ 機能としてオンにできる
            .IsIfaxCapability = chkIfaxSetting.Checked
            ' 圧縮方式
            With .Compression
                ' All three flags are cleared first so none from the loaded object survives; a
                ' SelectedValue matching no case leaves all three False.
                .IsMmr = False
                .IsMr = False
                .IsMh = False

                ' With the feature off, the combo selection is ignored and MH is stored, the same
                ' value ObjectToGUI falls back to.
                If chkIfaxSetting.Checked Then
                    Select Case CType(cmbComp.SelectedValue, String)
                        Case "MMR"
                            .IsMmr = True
                        Case "MR"
                            .IsMr = True
                        Case "MH"
                            .IsMh = True
                    End Select
                Else
                    .IsMh = True
                End If

            End With

            ' 用紙設定
            With .PaperCapability
                ' Same clear-then-set pattern; A4 maps to Width1, which is also the default when
                ' the feature is off.
                .IsFaxOriginalWidth3 = False
                .IsFaxOriginalWidth2 = False
                .IsFaxOriginalWidth1 = False
                If chkIfaxSetting.Checked Then
                    Select Case CType(cmbSize.SelectedValue, String)
                        Case "A3"
                            .IsFaxOriginalWidth3 = True
                        Case "B4"
                            .IsFaxOriginalWidth2 = True
                        Case "A4"
                            .IsFaxOriginalWidth1 = True
                    End Select
                Else
                    .IsFaxOriginalWidth1 = True
                End If
            End With

            ' 解像度設定
            With .ResolutionCapability
                ' IsResol300_300 is cleared here and no combo value sets it, so saving always
                ' leaves it False.
                .IsResol600_600 = False
                .IsResol400_400 = False
                .IsResol300_300 = False
                .IsResol200_200 = False
                .IsResol200_100 = False
                If chkIfaxSetting.Checked Then
                    Select Case CType(cmbReso.SelectedValue, String)
                        Case "600_600"
                            .IsResol600_600 = True
                        Case "400_400"
                            .IsResol400_400 = True
                        Case "200_200"
                            .IsResol200_200 = True
                        Case "200_100"
                            .IsResol200_100 = True
                    End Select
                Else
                    .IsResol200_200 = True
                End If
            End With

        End With

    End Sub

    ''' <summary>
    ''' Wires the shared tool tip and required-field label into the controls, then loads the three
    ''' item lists; call it before ObjectToGUI so the values it selects are in the lists.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, _
                           ByRef objLabelNecessary As System.Windows.Forms.Label, _
                           ByRef objToolTip As System.Windows.Forms.ToolTip)

        'コントロール初期化
        Me.txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.TEXTBOX, lblIfaxAddress_Acs, objLabelNecessary, objToolTip)
        CCheckBox.InitControl(chkIfaxSetting, objToolTip)
        CComboBox.InitControl(Nothing, Me.cmbComp, Me.lblComp_Acs, objToolTip)
        CComboBox.InitControl(Nothing, Me.cmbSize, Me.lblSize_Acs, objToolTip)
        CComboBox.InitControl(Nothing, Me.cmbReso, Me.lblReso_Acs, objToolTip)

        'コントロールに値設定
        CFormUtility.SetComboBoxItem(cmbComp, Utility.CProgramKey.GetCompressionItemList())
        ' The paper size list depends on myDeviceInfo, so the sizes offered can differ from device
        ' to device.
        CFormUtility.SetComboBoxItem(cmbSize, Utility.CProgramKey.GetPaperSizeItemList(myDeviceInfo))
        CFormUtility.SetComboBoxItem(cmbReso, Utility.CProgramKey.GetResolutionItemList())

    End Sub
#End Region

    ''' <summary>
    ''' Keeps the three combos enabled only while the checkbox is on; it also runs when ObjectToGUI
    ''' changes Checked.
    ''' </summary>
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged
        If chkIfaxSetting.Checked Then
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
