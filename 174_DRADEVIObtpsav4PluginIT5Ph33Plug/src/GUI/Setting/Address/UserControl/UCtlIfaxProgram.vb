' A user control for editing an internet fax destination: an address box, a checkbox that turns
' the fax settings on, and combo boxes for compression, paper size and resolution. InitControl
' sets up the controls and fills the combo lists, with the paper sizes built from the device info
' passed to the constructor. ObjectToGUI then loads the address and capability objects into the
' controls, and GUIToObject writes the control values back. The combo lists are filled by
' InitControl, so ObjectToGUI's selected values can only match an item once InitControl has run.
Imports System.Windows.Forms

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfaxProgram

#Region "NEW"

    '----------------------------------------------------------------------
    '-- インスタンス化
    '----------------------------------------------------------------------
    Public Sub New(ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_DeviceInfo)

    End Sub

#End Region

#Region "private変数"
    ''' <summary>
    ''' Device info kept from the constructor; its only use here is building the paper size list in
    ''' InitControl.
    ''' </summary>
    Private myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
#End Region

#Region "private関数"

    '----------------------------------------------------------------------
    '-- 初期化
    '----------------------------------------------------------------------
    Private Sub myInit(ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)
        Me.myDeviceInfo = _DeviceInfo
    End Sub

#End Region

#Region "public関数"
    ''' <summary>
    ''' Each combo shows the highest capability flag that is set. For example, if IsMr and IsMh are
    ''' both true, the compression combo shows "MR". If no flag is set, the combos fall back to MH,
    ''' A4 and 200_200.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal objIfaxMode As DataObjectV67.Device.Address.Parameter.CIfaxMode, ByVal objCapability As DataObjectV67.Device.Address.Parameter.CCapability)

        ' Enabling first resets any disabled state left from an earlier load; the combos are
        ' disabled again at the end only when the checkbox is off.
        cmbComp.Enabled = True
        cmbSize.Enabled = True
        cmbReso.Enabled = True
        Dim objData As DataObjectV67.Device.Address.Parameter.CIfaxMode = objIfaxMode
        Me.txtAddress.Text = objData.ToInfo

        objData = Nothing

        Dim objCapa As DataObjectV67.Device.Address.Parameter.CCapability = objCapability

        Me.chkIfaxSetting.Checked = objCapa.IsIfaxCapability


        Dim objCom As DataObjectV67.Device.Address.Parameter.CCompression = objCapa.Compression

        ' The tests run from MMR down to MH, so the first true flag wins.
        If objCom.IsMmr = True Then
            Me.cmbComp.SelectedValue = "MMR"
        ElseIf objCom.IsMr = True Then
            Me.cmbComp.SelectedValue = "MR"
        ElseIf objCom.IsMh = True Then
            Me.cmbComp.SelectedValue = "MH"
        Else
            Me.cmbComp.SelectedValue = "MH"
        End If

        objCom = Nothing

        Dim objPaperCapa As DataObjectV67.Device.Address.Parameter.CPaperCapability = objCapa.PaperCapability


        If objPaperCapa.IsFaxOriginalWidth3 = True Then
            Me.cmbSize.SelectedValue = "A3"
        ElseIf objPaperCapa.IsFaxOriginalWidth2 = True Then
            Me.cmbSize.SelectedValue = "B4"
        ElseIf objPaperCapa.IsFaxOriginalWidth1 = True Then
            Me.cmbSize.SelectedValue = "A4"
        Else
            Me.cmbSize.SelectedValue = "A4"
        End If

        objPaperCapa = Nothing

        Dim objResoCapa As DataObjectV67.Device.Address.Parameter.CResolutionCapability = objCapa.ResolutionCapability

        ' IsResol300_300 is not tested, so a capability with only that flag set shows as 200_200.
        If objResoCapa.IsResol600_600 = True Then
            Me.cmbReso.SelectedValue = "600_600"
        ElseIf objResoCapa.IsResol400_400 = True Then
            Me.cmbReso.SelectedValue = "400_400"

        ElseIf objResoCapa.IsResol200_200 = True Then
            Me.cmbReso.SelectedValue = "200_200"

        ElseIf objResoCapa.IsResol200_100 = True Then
            Me.cmbReso.SelectedValue = "200_100"

        Else
            'その他
            Me.cmbReso.SelectedValue = "200_200"
        End If

        objResoCapa = Nothing

        objCapa = Nothing


        ' Setting Checked raises CheckedChanged only when the value actually changes, so the
        ' combos are disabled here explicitly rather than left to the handler.
        If Me.chkIfaxSetting.Checked = False Then
            Me.cmbComp.Enabled = False
            Me.cmbSize.Enabled = False
            Me.cmbReso.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Every flag group is cleared and then at most one flag is set. When the checkbox is off, the
    ''' defaults MH, A4 and 200_200 are written, which match ObjectToGUI's fallbacks. If a selected
    ''' value matches none of the strings, for example an empty selection that CStr turns into an
    ''' empty string, the group is left with no flag set.
    ''' </summary>
    Public Sub GUIToObject(ByRef objIfaxMode As DataObjectV67.Device.Address.Parameter.CIfaxMode, ByRef objCapability As DataObjectV67.Device.Address.Parameter.CCapability)

        Dim objData As DataObjectV67.Device.Address.Parameter.CIfaxMode = objIfaxMode
        objData.ToInfo = Me.txtAddress.Text
        objData = Nothing

        Dim objCapa As DataObjectV67.Device.Address.Parameter.CCapability = objCapability
        objCapa.IsIfaxCapability = Me.chkIfaxSetting.Checked

        '圧縮方式
        Dim objCom As DataObjectV67.Device.Address.Parameter.CCompression = objCapa.Compression
        ' Clearing all flags first ensures that a flag loaded earlier cannot stay set alongside
        ' the newly chosen one.
        objCom.IsMmr = False
        objCom.IsMr = False
        objCom.IsMh = False
        If Me.chkIfaxSetting.Checked Then
            Dim ComType As String = CStr(Me.cmbComp.SelectedValue)
            If ComType = "MMR" Then
                objCom.IsMmr = True
            ElseIf ComType = "MR" Then
                objCom.IsMr = True
            ElseIf ComType = "MH" Then
                objCom.IsMh = True
            End If
        Else
            ' With the fax setting off, the combo values are ignored and the MH default is stored.
            objCom.IsMh = True
        End If

        objCom = Nothing

        Dim objPaperCapa As DataObjectV67.Device.Address.Parameter.CPaperCapability = objCapa.PaperCapability
        objPaperCapa.IsFaxOriginalWidth3 = False
        objPaperCapa.IsFaxOriginalWidth2 = False
        objPaperCapa.IsFaxOriginalWidth1 = False
        If Me.chkIfaxSetting.Checked Then
            Dim SizeVal As String = CStr(Me.cmbSize.SelectedValue)
            If SizeVal = "A3" Then
                objPaperCapa.IsFaxOriginalWidth3 = True
            ElseIf SizeVal = "B4" Then
                objPaperCapa.IsFaxOriginalWidth2 = True
            ElseIf SizeVal = "A4" Then
                objPaperCapa.IsFaxOriginalWidth1 = True
            End If
        Else
            ' With the fax setting off, the A4 default is stored instead of the combo value.
            objPaperCapa.IsFaxOriginalWidth1 = True
        End If

        objPaperCapa = Nothing

        Dim objResoCapa As DataObjectV67.Device.Address.Parameter.CResolutionCapability = objCapa.ResolutionCapability
        objResoCapa.IsResol600_600 = False
        objResoCapa.IsResol400_400 = False
        ' IsResol300_300 is cleared here but no combo value sets it, so saving always drops that
        ' flag.
        objResoCapa.IsResol300_300 = False
        objResoCapa.IsResol200_200 = False
        objResoCapa.IsResol200_100 = False

        '解像度
        If Me.chkIfaxSetting.Checked Then
            Dim ResoVal As String = CStr(Me.cmbReso.SelectedValue)
            If ResoVal = "600_600" Then
                objResoCapa.IsResol600_600 = True
            ElseIf ResoVal = "400_400" Then
                objResoCapa.IsResol400_400 = True
            ElseIf ResoVal = "200_200" Then
                objResoCapa.IsResol200_200 = True
            ElseIf ResoVal = "200_100" Then
                objResoCapa.IsResol200_100 = True
            End If
        Else
            ' With the fax setting off, the 200_200 default is stored instead of the combo value.
            objResoCapa.IsResol200_200 = True
        End If

        objResoCapa = Nothing

        objCapa = Nothing

    End Sub


    ''' <summary>
    ''' The address box takes its settings from objDefine.ToInfo. The shared necessary-label and
    ''' tooltip are passed on to each control's setup, and each combo is linked to its accessibility
    ''' label.
    ''' </summary>
    Public Sub InitControl( _
            ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, _
            ByRef objLabelNecessary As System.Windows.Forms.Label, _
            ByRef objToolTip As System.Windows.Forms.ToolTip)

        Me.txtAddress.InitControl(objDefine.ToInfo, GUI.UserComponent.PsaInputText.ControlType.Show, Me.lblIfaxAddress_Acs, objLabelNecessary, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkIfaxSetting, objToolTip)
        UserComponent.CComboBox.InitControl(Nothing, Me.cmbComp, Me.lblComp_Acs, objToolTip)
        UserComponent.CComboBox.InitControl(Nothing, Me.cmbSize, Me.lblSize_Acs, objToolTip)
        UserComponent.CComboBox.InitControl(Nothing, Me.cmbReso, Me.lblReso_Acs, objToolTip)

        ' The compression and resolution lists are fixed, while the paper size list depends on
        ' myDeviceInfo, so the constructor must have stored it first.
        Library.CFormUtility.SetComboBoxItem(Me.cmbComp, Utility.CProgramKey.GetCompressionItemList())
        Library.CFormUtility.SetComboBoxItem(Me.cmbSize, Utility.CProgramKey.GetPaperSizeItemList(myDeviceInfo))
        Library.CFormUtility.SetComboBoxItem(Me.cmbReso, Utility.CProgramKey.GetResolutionItemList())

    End Sub

    ''' <summary>
    ''' The three combo boxes are enabled only while the checkbox is checked, matching GUIToObject,
    ''' which uses their values only when the checkbox is checked.
    ''' </summary>
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged
        'インターネットファクスの設定をするにチェックがついている場合
        If Me.chkIfaxSetting.Checked = True Then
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


End Class
End Namespace
