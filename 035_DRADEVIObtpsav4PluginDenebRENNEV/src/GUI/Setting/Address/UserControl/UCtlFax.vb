' Shows one fax destination's phone number and common fax options, and copies edits back into the
' fax data objects. InitControl has to run first, because it records whether the device has a hard
' disk and whether prefix/suffix mode applies, and later calls read both flags. ObjectToGUI then
' fills the controls and GUIToObject writes them back. Loading data and toggling the G3 checkbox
' both go through SetControlEnabled, which enables the dependent options only while G3 is checked,
' unless prefix/suffix mode has already locked them.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Address.Parameter.Abbr
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Namespace GUI.Setting.Address.UserControl
Public Class UCtlFax

#Region "Var"
    ''' <summary>
    ''' Set to True only by InitControl when prefix/suffix is supported; once set, SetControlEnabled
    ''' no longer changes any control, so the locked states from InitControl stay as they are.
    ''' </summary>
    Dim myIsPrefixSuffix As Boolean = False
    ''' <summary>
    ''' Holds whether the device reports a hard disk; when False the overseas, check and V34/ECM
    ''' options are hidden instead of disabled.
    ''' </summary>
    Private IsDisplay As Boolean = False
#End Region

#Region "Init"
    Public Sub New()
        MyBase.New()

        '		'この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()
        myInit()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub myInit()
    End Sub

#End Region

#Region "Data Convert"
    Public Sub ObjectToGUI(ByVal objFaxMode As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFaxMode, ByVal objFaxCommonMode As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFaxCommonMode)
        With objFaxMode
            txtNumber.Text = .PhoneNumber
        End With

        With objFaxCommonMode
            chkG3_Acs.Checked = .IsFaxCapability
            chkComm_Acs.Checked = .IsOverseas
            chkCheck_Acs.Checked = .IsCheck
            ' Three radio buttons stand for two flags, and V34 wins a tie: with both IsV34ModemOFF
            ' and IsEcmOFF True only the V34 button is selected, so GUIToObject then saves
            ' IsEcmOFF as False.
            If .IsV34ModemOFF Then
                rdoV34_Acs.Checked = True
            ElseIf .IsEcmOFF Then
                rdoECM_Acs.Checked = True
            Else
                rdoNoSetting_Acs.Checked = True
            End If
            cmbLine.SelectedValue = .CommLine.CommLine
            ' When the stored line matches no combo item the selection comes back Nothing, so the
            ' panel falls back to Line1.
            If cmbLine.SelectedValue Is Nothing Then
                cmbLine.SelectedValue = "Line1"
            End If
        End With

        ' Called explicitly because assigning Checked raises CheckedChanged only when the value
        ' actually changes, so the enabled states could otherwise go stale.
        Me.SetControlEnabled()
    End Sub

    Public Sub GUIToObject(ByRef objFaxMode As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFaxMode, ByRef objFaxCommonMode As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFaxCommonMode)
        objFaxMode.PhoneNumber = txtNumber.Text

        With objFaxCommonMode
            .IsFaxCapability = chkG3_Acs.Checked
            ' With G3 unchecked, the overseas, V34/ECM, check and line values in the object are
            ' left unchanged rather than overwritten from the disabled controls.
            If .IsFaxCapability Then
                .IsOverseas = chkComm_Acs.Checked
                .IsV34ModemOFF = rdoV34_Acs.Checked
                .IsEcmOFF = rdoECM_Acs.Checked
                .IsCheck = chkCheck_Acs.Checked
                .CommLine.CommLine = CStr(cmbLine.SelectedValue)
            End If
        End With
    End Sub
#End Region

#Region "Init GUI"
    ''' <summary>
    ''' GUI 部品初期化処理
    ''' </summary>
    ''' <param name="objDefine">Define情報</param>
    ''' <param name="objLabelNecessary">必須部品</param>
    ''' <param name="objToolTip">ツールチップ</param>
    ''' <param name="blnSupportFax2nd">FAX対応区分（PSAでの2つめのFAX対応）</param>
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Address.Parameter.Abbr.CFaxMode _
                            , ByRef objLabelNecessary As Windows.Forms.Label _
                            , ByRef objToolTip As System.Windows.Forms.ToolTip _
                            , ByVal blnSupportFax2nd As Boolean _
                            , ByVal blnSupportPrefixSuffix As Boolean _
                            , ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice)

        ' The admin settings supply the list of selectable communication lines for the combo box.
        Dim objDeviceAdminSetting As CDeviceAdminSetting = objDevice.DeviceData.DeviceAdminSetting

        ' Must be read before any option control is initialized, since both this method and
        ' SetControlEnabled branch on IsDisplay.
        Dim isExistHDD As Boolean = objDevice.AdminDeviceInfo.DevicePartStatus.Hdd.IsExist
        Me.IsDisplay = isExistHDD

        txtNumber.InitControl(objDefine.PhoneNumber, _
                              v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent.PsaInputText.ControlType.input, _
                              Me.lblNumber_Acs, objLabelNecessary, objToolTip)
        GUI.UserComponent.CCheckBox.InitControl(chkG3_Acs, objToolTip)

        '#如果没有硬盘，则设置界面该条件不显示。
        If Me.IsDisplay Then
            GUI.UserComponent.CCheckBox.InitControl(chkComm_Acs, objToolTip)

            GUI.UserComponent.CCheckBox.InitControl(chkCheck_Acs, objToolTip)

            'rdo
            UserComponent.CRadioButton.InitControl(rdoNoSetting_Acs, objToolTip)
            UserComponent.CRadioButton.InitControl(rdoV34_Acs, objToolTip)
            UserComponent.CRadioButton.InitControl(rdoECM_Acs, objToolTip)
        End If

        'cmb
        GUI.UserComponent.CComboBox.InitControl( _
                                Nothing, _
                                cmbLine, _
                                lblLine_Acs, _
                                objToolTip)

        'Comm Line List
        Library.CFormUtility.SetComboBoxItem(cmbLine, CAbbr.GetComLineItemList(objDeviceAdminSetting))

        ' The line selector is shown only for devices that support a second fax.
        lblLine_Acs.Visible = blnSupportFax2nd
        cmbLine.Visible = blnSupportFax2nd

        '追加*Start [オプション(File、Fax)の表示対応]
        If blnSupportPrefixSuffix Then
            ' In prefix/suffix mode the G3 checkbox and its dependents become read-only; with a
            ' hard disk they stay visible but disabled, without one they are hidden.
            chkG3_Acs.Enabled = False

            '#如果没有硬盘，则设置界面该条件不显示。
            If Me.IsDisplay Then
                chkComm_Acs.Enabled = False
                chkCheck_Acs.Enabled = False
                grpV34ECM.Enabled = False
            Else
                chkComm_Acs.Visible = False
                chkCheck_Acs.Visible = False
                grpV34ECM.Visible = False
            End If

            ' Hides the line selector even when a second fax is supported, overriding the
            ' visibility set just above.
            lblLine_Acs.Visible = False
            cmbLine.Visible = False
            myIsPrefixSuffix = True
        End If
        '追加*End [オプション(File、Fax)の表示対応]
    End Sub

#End Region

#Region "EvenInterface"


    ''' <summary>
    ''' Re-evaluates the dependent controls each time the user toggles G3.
    ''' </summary>
    Private Sub chkG3_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkG3_Acs.CheckedChanged
        Me.SetControlEnabled()
    End Sub

#End Region


#Region "Private Method"
    ''' <summary>
    ''' 部品状態設定
    ''' </summary>
    Private Sub SetControlEnabled()
        ' The G3 checkbox acts as the parent switch for every other fax option.
        Dim blnIsParentEnabled As Boolean = Me.chkG3_Acs.Checked

        If Not myIsPrefixSuffix Then
            '#如果没有硬盘，则设置界面该条件不显示。
            If Me.IsDisplay Then
                chkComm_Acs.Enabled = blnIsParentEnabled
                chkCheck_Acs.Enabled = blnIsParentEnabled
                grpV34ECM.Enabled = blnIsParentEnabled
            Else
                ' Without a hard disk these controls are hidden again on every call, whatever the
                ' G3 state.
                chkComm_Acs.Visible = False
                chkCheck_Acs.Visible = False
                grpV34ECM.Visible = False
            End If

            ' The line selector follows G3 whether or not a hard disk exists.
            lblLine_Acs.Enabled = blnIsParentEnabled
            cmbLine.Enabled = blnIsParentEnabled
        End If

    End Sub
#End Region


End Class
End Namespace
