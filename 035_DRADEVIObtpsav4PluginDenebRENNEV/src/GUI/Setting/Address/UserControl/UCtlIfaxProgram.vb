' A Windows Forms user control that edits an IFAX destination address and its compression, paper
' size and resolution capabilities. The constructor stores the device information. InitControl
' then sets up the controls and fills the three combo boxes; the paper size list is built from
' that stored device. ObjectToGUI loads an IfaxMode and Capability pair into the controls, and
' GUIToObject writes the controls back into the same pair. The IFAX check box gates the three
' combo boxes: when it is unchecked they are disabled, and GUIToObject writes fixed defaults
' instead of the selections.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports componentDefine = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects
Imports addressModeDefine = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Address.Parameter

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfaxProgram
    Inherits System.Windows.Forms.UserControl

    '本体機情報
    Private myDeviceInfo As v4.DataObjectV71.CDevice

#Region " コンストラクタ "
    ''' <summary>
    ''' The device is kept only so that InitControl can build the paper size list, so InitControl
    ''' must run after this constructor.
    ''' </summary>
    Public Sub New(ByVal _DeviceInfo As v4.DataObjectV71.CDevice)

        ' Controls must exist before anything else touches them, so designer initialization comes
        ' before myInit.
        Call InitializeComponent()

        Call myInit(_DeviceInfo)

    End Sub
#End Region

#Region " 初期処理 "
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="_DeviceInfo"></param>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _DeviceInfo As v4.DataObjectV71.CDevice)

        'デバイス情報を取得
        Me.myDeviceInfo = _DeviceInfo

    End Sub
#End Region

#Region " Public関数 "

    ''' <summary>
    ''' オブジェクトをGUIに設定します
    ''' </summary>
    ''' <param name="objIfaxMode">Ifaxオブジェクト</param>
    ''' <param name="objCapability">Capabilityオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub ObjectToGUI(ByVal objIfaxMode As v4.DataObjectV71.Device.Address.Parameter.CIfaxMode, _
                           ByVal objCapability As v4.DataObjectV71.Device.Address.Parameter.CCapability)

        '--------------------------------------------------------------------
        'Enableにする
        '--------------------------------------------------------------------
        Me.cmbComp.Enabled = True
        ' All three combo boxes are enabled first so that they are not left disabled from an
        ' earlier load when the loaded capability has IFAX on.
        Me.cmbSize.Enabled = True
        Me.cmbReso.Enabled = True

        '--------------------------------------------------------------------
        'アドレスを設定する

        With objIfaxMode
            ' The address text is copied both ways without conversion; GUIToObject assigns
            ' txtAddress.Text straight back to ToInfo.
            Me.txtAddress.Text = .ToInfo
        End With

        '--------------------------------------------------------------------
        'Capabilityを設定する

        With objCapability

            'Iaxの有無
            Me.chkIfaxSetting.Checked = .IsIfaxCapability

            '圧縮方式
            With .Compression
                ' Flags are tested from strongest to weakest, so the first true one wins. For
                ' example, IsMmr and IsMh both true shows "MMR". No flag set falls back to "MH",
                ' the same default GUIToObject writes when IFAX is off.
                If .IsMmr Then
                    Me.cmbComp.SelectedValue = "MMR"
                ElseIf .IsMr Then
                    Me.cmbComp.SelectedValue = "MR"
                ElseIf .IsMh Then
                    Me.cmbComp.SelectedValue = "MH"
                Else
                    Me.cmbComp.SelectedValue = "MH"
                End If
            End With

            '用紙サイズ
            With .PaperCapability
                ' Widest width wins: Width3 shows A3, Width2 shows B4, and Width1 or no flag shows
                ' A4.
                If .IsFaxOriginalWidth3 Then
                    Me.cmbSize.SelectedValue = "A3"
                ElseIf .IsFaxOriginalWidth2 Then
                    Me.cmbSize.SelectedValue = "B4"
                ElseIf .IsFaxOriginalWidth1 Then
                    Me.cmbSize.SelectedValue = "A4"
                Else
                    Me.cmbSize.SelectedValue = "A4"
                End If
            End With

            '解像度
            With .ResolutionCapability
                ' Highest resolution wins. IsResol300_300 is not tested here, so a capability with
                ' only 300_300 set is shown as 200_200.
                If .IsResol600_600 Then
                    Me.cmbReso.SelectedValue = "600_600"
                ElseIf .IsResol400_400 Then
                    Me.cmbReso.SelectedValue = "400_400"
                ElseIf .IsResol200_200 Then
                    Me.cmbReso.SelectedValue = "200_200"
                ElseIf .IsResol200_100 Then
                    Me.cmbReso.SelectedValue = "200_100"
                Else
                    Me.cmbReso.SelectedValue = "200_200"
                End If
            End With


        End With

        'ifax設定無しの場合，DISABLE
        If Me.chkIfaxSetting.Checked = False Then

            ' Disabling happens after the values are set, so the combo boxes still show the
            ' capability's values while locked. ObjectToGUI sets Enabled itself because
            ' CheckedChanged fires only when Checked actually changes value.
            Me.cmbComp.Enabled = False
            Me.cmbSize.Enabled = False
            Me.cmbReso.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' G画面項目をオブジェクトへ設定します
    ''' </summary>
    ''' <param name="objIfaxMode">変換対象Ifaxオブジェクト</param>
    ''' <param name="objCapability">変換対象Capabilityオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objIfaxMode As v4.DataObjectV71.Device.Address.Parameter.CIfaxMode, _
                           ByRef objCapability As v4.DataObjectV71.Device.Address.Parameter.CCapability)

        '--------------------------------------------------------------------
        'アドレスを設定する
        objIfaxMode.ToInfo = Me.txtAddress.Text

        '--------------------------------------------------------------------
        'Capabilityを設定する
        With objCapability

            'Iaxの有無
            .IsIfaxCapability = Me.chkIfaxSetting.Checked

            '圧縮方式

            With .Compression
                ' All flags are cleared before one is set, so at most one compression flag is true
                ' afterwards. If SelectedValue matches none of the cases, for example when nothing
                ' is selected, all three stay false.
                .IsMmr = False
                .IsMr = False
                .IsMh = False

                ' The combo selection is used only when IFAX is on, because the disabled combo
                ' boxes may hold stale values.
                If Me.chkIfaxSetting.Checked Then
                    Select Case CStr(Me.cmbComp.SelectedValue)
                        Case "MMR"
                            .IsMmr = True
                        Case "MR"
                            .IsMr = True
                        Case "MH"
                            .IsMh = True
                    End Select
                Else
                    ' With IFAX off, MH is always written, whatever the combo box shows.
                    .IsMh = True
                End If
            End With

            '用紙サイズ
            With .PaperCapability
                ' Same clear-then-set pattern as compression. An unmatched size value leaves all
                ' three width flags false.
                .IsFaxOriginalWidth3 = False
                .IsFaxOriginalWidth2 = False
                .IsFaxOriginalWidth1 = False

                If Me.chkIfaxSetting.Checked Then
                    Select Case CStr(Me.cmbSize.SelectedValue)
                        Case "A3"
                            .IsFaxOriginalWidth3 = True
                        Case "B4"
                            .IsFaxOriginalWidth2 = True
                        Case "A4"
                            .IsFaxOriginalWidth1 = True
                    End Select
                Else
                    ' With IFAX off, width 1, the same width ObjectToGUI shows as A4, is written
                    ' as the default.
                    .IsFaxOriginalWidth1 = True
                End If
            End With

            '解像度
            With .ResolutionCapability
                ' 300_300 is cleared here but no case sets it, so a value loaded with only 300_300
                ' comes back as 200_200 after a round trip.
                .IsResol600_600 = False
                .IsResol400_400 = False
                .IsResol300_300 = False
                .IsResol200_200 = False
                .IsResol200_100 = False

                If Me.chkIfaxSetting.Checked Then
                    Select Case CStr(Me.cmbReso.SelectedValue)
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
                    ' With IFAX off, 200_200 is written as the default, matching ObjectToGUI's
                    ' fallback.
                    .IsResol200_200 = True
                End If
            End With

        End With

    End Sub


#End Region

#Region " 初期化 "

    ''' <summary>
    ''' Each input control is paired with its accessibility label and the shared tooltip. The combo
    ''' lists are then filled, and the values ObjectToGUI selects ("MMR", "A3", "600_600" and so on)
    ''' must appear among these items for a selection to take effect.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As addressModeDefine.Abbr.CIfaxMode, _
                           ByRef objLabelNecessary As Label, _
                           ByRef objToolTip As System.Windows.Forms.ToolTip)

        'アドレス
        Me.txtAddress.InitControl(objDefine.ToInfo, _
                                  PsaInputText.ControlType.Text, _
                                  Me.lblIfaxAddress_Acs, _
                                  objLabelNecessary, _
                                  objToolTip)
        'IFAX設定
        CCheckBox.InitControl(Me.chkIfaxSetting, objToolTip)
        '圧縮
        CComboBox.InitControl(Nothing, Me.cmbComp, Me.lblComp_Acs, objToolTip)
        '用紙サイズ
        CComboBox.InitControl(Nothing, Me.cmbSize, Me.lblSize_Acs, objToolTip)
        '解像度
        CComboBox.InitControl(Nothing, Me.cmbReso, Me.lblReso_Acs, objToolTip)

        'すべてのコントロールの初期化

        '圧縮値設定
        Call CFormUtility.SetComboBoxItem(Me.cmbComp, Utility.CProgramKey.GetCompressionItemList)
        '用紙サイズ設定
        Call CFormUtility.SetComboBoxItem(Me.cmbSize, Utility.CProgramKey.GetPaperSizeItemList(Me.myDeviceInfo))
        '解像度リスト設定
        Call CFormUtility.SetComboBoxItem(Me.cmbReso, Utility.CProgramKey.GetResolutionItemList)

    End Sub

#End Region

#Region " ファンクション "

#Region " ifaxCheckboxの変更処理 "

    ''' <summary>
    ''' チェックボックスの変更処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged

        '変換処理にて設定する
        If Me.chkIfaxSetting.Checked = True Then

            ' Toggling the check box by the user only changes which combo boxes are editable; the
            ' flags are decided later in GUIToObject.
            Me.cmbComp.Enabled = True
            Me.cmbSize.Enabled = True
            Me.cmbReso.Enabled = True
        Else

            Me.cmbComp.Enabled = False
            Me.cmbSize.Enabled = False
            Me.cmbReso.Enabled = False
        End If
    End Sub
#End Region

#End Region


End Class
End Namespace
