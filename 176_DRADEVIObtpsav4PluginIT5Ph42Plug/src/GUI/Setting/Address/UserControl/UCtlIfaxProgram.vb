' A WinForms user control for editing an Internet fax address and its capability flags:
' compression, original paper width and resolution. The constructor stores the device info, which
' InitControl later reads to build the paper-size list. InitControl also sets up the address text
' box, the check box and the three combo boxes, and fills the combos with their item lists.
' ObjectToGUI copies a CIfaxMode and CCapability into the controls, and GUIToObject writes the
' controls back. The check box decides whether the three combos are enabled, both when data is
' loaded and when the user toggles it.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.Abbr
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfaxProgram

#Region "Declare"
#End Region

#Region "Constructor"
    Public Sub New(ByVal _DeviceInfo As DataObjectV613.CDevice)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_DeviceInfo)
    End Sub
#End Region

#Region "Private Methods"
    Private Sub myInit(ByVal _DeviceInfo As DataObjectV613.CDevice)
        ' Kept only so InitControl can pass it to GetPaperSizeItemList.
        Me.myDeviceInfo = _DeviceInfo
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' オブジェクトの内容をGUIに反映する
    ''' </summary>
    ''' <param name="objIfaxMode"></param>
    ''' <param name="objCapability"></param>
    ''' <remarks></remarks>
    Public Sub ObjectToGUI(ByVal objIfaxMode As DataObjectV613.Device.Address.Parameter.CIfaxMode, ByVal objCapability As DataObjectV613.Device.Address.Parameter.CCapability)
        ' Enable all three combos up front so a disabled state left from earlier does not carry
        ' over. They are disabled again at the end if the check box ends up cleared.
        Me.cmbComp.Enabled = True
        Me.cmbSize.Enabled = True
        Me.cmbReso.Enabled = True

        With objIfaxMode
            Me.txtAddress.Text = .ToInfo
        End With

        With objCapability
            ' Assigning Checked raises CheckedChanged only when the value actually changes. That
            ' is why the Enabled states are set explicitly here rather than left to the event
            ' handler.
            Me.chkIfaxSetting.Checked = .IsIfaxCapability
            With .Compression
                ' The flags are tested from MMR down to MH, so when several are set the first
                ' match wins. For example, IsMr and IsMh both true shows "MR". If no flag is set,
                ' the combo falls back to "MH".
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

            With .PaperCapability
                ' Width flags 3, 2 and 1 map to A3, B4 and A4, checked widest first. If none is
                ' set, the combo shows A4.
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

            With .ResolutionCapability
                ' IsResol300_300 is never tested, so a capability with only that flag set is shown
                ' as "200_200".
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

        'インターネットファクス設定無効の場合
        If Me.chkIfaxSetting.Checked = False Then
            Me.cmbComp.Enabled = False
            Me.cmbSize.Enabled = False
            Me.cmbReso.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' GUIの内容をオブジェクトに設定
    ''' </summary>
    ''' <param name="objIfaxMode"></param>
    ''' <param name="objCapability"></param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objIfaxMode As DataObjectV613.Device.Address.Parameter.CIfaxMode, ByRef objCapability As DataObjectV613.Device.Address.Parameter.CCapability)
        ' Only members of the passed objects are assigned; the references themselves are never
        ' replaced.
        objIfaxMode.ToInfo = Me.txtAddress.Text

        With objCapability
            .IsIfaxCapability = Me.chkIfaxSetting.Checked
            With .Compression
                ' Every flag in the group is cleared before one is set, so at most one stays true.
                ' If SelectedValue is none of the listed strings, for example Nothing, the whole
                ' group stays false.
                .IsMmr = False
                .IsMr = False
                .IsMh = False

                ' When the check box is cleared, the combo selections are ignored and defaults are
                ' written instead: MH, width 1 and 200x200. These match the fallbacks that
                ' ObjectToGUI uses.
                If Me.chkIfaxSetting.Checked Then
                    'インターネットファクス設定が有効な場合

                    Select Case CType(Me.cmbComp.SelectedValue, String)
                        Case "MMR"
                            .IsMmr = True
                        Case "MR"
                            .IsMr = True
                        Case "MH"
                            .IsMh = True
                    End Select

                Else
                    'インターネットファクス設定が無効な場合
                    .IsMh = True
                End If
            End With

            With .PaperCapability
                .IsFaxOriginalWidth3 = False
                .IsFaxOriginalWidth2 = False
                .IsFaxOriginalWidth1 = False

                If Me.chkIfaxSetting.Checked Then
                    'インターネットファクス設定が有効な場合
                    Select Case CType(Me.cmbSize.SelectedValue, String)
                        Case "A3"
                            .IsFaxOriginalWidth3 = True
                        Case "B4"
                            .IsFaxOriginalWidth2 = True
                        Case "A4"
                            .IsFaxOriginalWidth1 = True
                    End Select

                Else
                    'インターネットファクス設定が無効な場合
                    .IsFaxOriginalWidth1 = True
                End If
            End With

            With .ResolutionCapability
                .IsResol600_600 = False
                .IsResol400_400 = False
                ' The 300x300 flag is cleared, but no combo value ever sets it again. A device
                ' value of 300x300 therefore does not survive a load and save through this
                ' control.
                .IsResol300_300 = False
                .IsResol200_200 = False
                .IsResol200_100 = False

                If Me.chkIfaxSetting.Checked Then
                    'インターネットファクス設定が有効な場合
                    Select Case CType(Me.cmbReso.SelectedValue, String)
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
                    'インターネットファクス設定が無効な場合
                    .IsResol200_200 = True
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' コントロールを初期化する
    ''' </summary>
    ''' <param name="objDefine"></param>
    ''' <param name="objLabelNecessary"></param>
    ''' <param name="objToolTip"></param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, ByRef objLabelNecessary As System.Windows.Forms.Label, ByRef objToolTip As System.Windows.Forms.ToolTip)
        ' The address box is set up from the definition's ToInfo entry, together with its
        ' accessibility label, the shared required-field label and the tooltip.
        Me.txtAddress.InitControl(objDefine.ToInfo, UserComponent.PsaInputText.ControlType.TextBox, Me.lblIfaxAddress_Acs, objLabelNecessary, objToolTip)
        Call UserComponent.CCheckBox.InitControl(Me.chkIfaxSetting, objToolTip)
        Call UserComponent.CComboBox.InitControl(Nothing, Me.cmbComp, Me.lblComp_Acs, objToolTip)
        Call UserComponent.CComboBox.InitControl(Nothing, Me.cmbSize, Me.lblSize_Acs, objToolTip)
        Call UserComponent.CComboBox.InitControl(Nothing, Me.cmbReso, Me.lblReso_Acs, objToolTip)

        ' Each combo is filled from a CProgramKey list. The strings that ObjectToGUI and
        ' GUIToObject use as SelectedValue refer to values from these lists.
        Call Library.CFormUtility.SetComboBoxItem(Me.cmbComp, Utility.CProgramKey.GetCompressionItemList)
        ' The paper-size list depends on the stored device info, so this runs after the
        ' constructor has called myInit.
        Call Library.CFormUtility.SetComboBoxItem(Me.cmbSize, Utility.CProgramKey.GetPaperSizeItemList(Me.myDeviceInfo))
        Call Library.CFormUtility.SetComboBoxItem(Me.cmbReso, Utility.CProgramKey.GetResolutionItemList)
    End Sub

#End Region

#Region "Private Method"
#End Region

#Region "Event"
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged
        ' Keeps the three combos editable only while the check box is ticked, matching the rule
        ' GUIToObject applies when it saves.
        If Me.chkIfaxSetting.Checked Then
            'インターネットファクス設定が有効にされた場合、設定項目を入力可能にする
            Me.cmbComp.Enabled = True
            Me.cmbSize.Enabled = True
            Me.cmbReso.Enabled = True

        Else
            'インターネットファクス設定が無効に設定された場合、設定項目を入力不能にする
            Me.cmbComp.Enabled = False
            Me.cmbSize.Enabled = False
            Me.cmbReso.Enabled = False

        End If
    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' デバイス情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceInfo As DataObjectV613.CDevice
#End Region

End Class
End Namespace
