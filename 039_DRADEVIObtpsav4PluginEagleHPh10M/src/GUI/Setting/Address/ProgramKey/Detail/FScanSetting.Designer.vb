Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Utility

Namespace GUI.Setting.Address.ProgramKey.Detail
''' <summary>
''' The scan-detail dialog's controls and the steps its code calls: one row of lstSetting for each
''' setting control (the control's Tag is its row, its Name its CConst.TypeProgramKey), and the
''' enabled states that depend on other settings.
''' </summary>
Partial Public Class FScanSetting

    Private pnlSetting As FlowLayoutPanel
    Private Shared ReadOnly myResources As New Resources.ResourceManager("DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Resources", GetType(FScanSetting).Assembly)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        btnCancel = New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        lstSetting = New ListView() With {.View = View.Details, .FullRowSelect = True, .Dock = DockStyle.Top, .Height = 200}
        For Each strColumn As String In New String() {"", "Item", "Value", "", "Error"}
            lstSetting.Columns.Add(strColumn)
        Next
        pnlSetting = New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        ctlOverLay_D_PrintPage = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_D_PrintPage)
        ctlOverLay_D_Color = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_D_Color)
        ctlOverLay_D_FontSize = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_D_FontSize)
        ctlOverLay_D_FontType = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_D_FontType)
        ctlOverLay_D_PrintPos = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_D_PrintPos)
        ctlOverLay_D_SetAdjustLR = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_D_SetAdjustLR)
        ctlOverLay_D_AmountAdjustLR = AddSetting(New UserControl.UCtlDetailRange(), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustLR)
        ctlOverLay_D_SetAdjustTB = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_D_SetAdjustTB)
        ctlOverLay_D_AmountAdjustTB = AddSetting(New UserControl.UCtlDetailRange(), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustTB)
        ctlOverLay_P = AddSetting(New UserControl.UCtlDetailCheck(), CConst.TypeProgramKey.ctlOverLay_P)
        ctlOverLay_P_PageKind = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_P_PageKind)
        ctlOverLay_P_StartPage = AddSetting(New UserControl.UCtlDetailText(), CConst.TypeProgramKey.ctlOverLay_P_StartPage)
        ctlOverLay_P_StartChapter = AddSetting(New UserControl.UCtlDetailText(), CConst.TypeProgramKey.ctlOverLay_P_StartChapter)
        ctlOverLay_P_Color = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_P_Color)
        ctlOverLay_P_FontSize = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_P_FontSize)
        ctlOverLay_P_FontType = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_P_FontType)
        ctlOverLay_P_PrintPos = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_P_PrintPos)
        ctlOverLay_P_SetAdjustLR = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_P_SetAdjustLR)
        ctlOverLay_P_AmountAdjustLR = AddSetting(New UserControl.UCtlDetailRange(), CConst.TypeProgramKey.ctlOverLay_P_AmountAdjustLR)
        ctlOverLay_P_SetAdjustTB = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_P_SetAdjustTB)
        ctlOverLay_P_AmountAdjustTB = AddSetting(New UserControl.UCtlDetailRange(), CConst.TypeProgramKey.ctlOverLay_P_AmountAdjustTB)
        ctlOverLay_S = AddSetting(New UserControl.UCtlDetailCheck(), CConst.TypeProgramKey.ctlOverLay_S)
        ctlOverLay_S_TypeSelect = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_TypeSelect)
        ctlOverLay_S_StampType = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_StampType)
        ctlOverLay_S_StampTypeUser = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_StampTypeUser)
        ctlOverLay_S_Color = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_Color)
        ctlOverLay_S_PrintPage = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_PrintPage)
        ctlOverLay_S_FontSize = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_FontSize)
        ctlOverLay_S_PrintPos = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_PrintPos)
        ctlOverLay_S_SetAdjustLR = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_SetAdjustLR)
        ctlOverLay_S_AmountAdjustLR = AddSetting(New UserControl.UCtlDetailRange(), CConst.TypeProgramKey.ctlOverLay_S_AmountAdjustLR)
        ctlOverLay_S_SetAdjustTB = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlOverLay_S_SetAdjustTB)
        ctlOverLay_S_AmountAdjustTB = AddSetting(New UserControl.UCtlDetailRange(), CConst.TypeProgramKey.ctlOverLay_S_AmountAdjustTB)
        ctlHeaderFooter = AddSetting(New UserControl.UCtlDetailHeaderFooter(), CConst.TypeProgramKey.ctlHeaderFooter)
        ctlPdf_A = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlPdf_A)
        ctlLinearizedPdf = AddSetting(New UserControl.UCtlDetailCheck(), CConst.TypeProgramKey.ctlLinearizedPdf)
        ctlSignatureSetting = AddSetting(New UserControl.UCtlDetailCombo(), CConst.TypeProgramKey.ctlSignatureSetting)
        AddHandler ctlOverLay_D_PrintPage.DataChanged, AddressOf ctlOverLay_D_PrintPage_DataChanged
        AddHandler ctlOverLay_D_Color.DataChanged, AddressOf ctlOverLay_D_Color_DataChanged
        AddHandler ctlOverLay_D_FontSize.DataChanged, AddressOf ctlOverLay_D_FontSize_DataChanged
        AddHandler ctlOverLay_D_FontType.DataChanged, AddressOf ctlOverLay_D_FontType_DataChanged
        AddHandler ctlOverLay_D_PrintPos.DataChanged, AddressOf ctlOverLay_D_PrintPos_DataChanged
        AddHandler ctlOverLay_D_SetAdjustLR.DataChanged, AddressOf ctlOverLay_D_SetAdjustLR_DataChanged
        AddHandler ctlOverLay_D_AmountAdjustLR.DataChanged, AddressOf ctlOverLay_D_AmountAdjustLR_DataChanged
        AddHandler ctlOverLay_D_SetAdjustTB.DataChanged, AddressOf ctlOverLay_D_SetAdjustTB_DataChanged
        AddHandler ctlOverLay_D_AmountAdjustTB.DataChanged, AddressOf ctlOverLay_D_AmountAdjustTB_DataChanged
        AddHandler ctlOverLay_P.DataChanged, AddressOf ctlOverLay_P_DataChanged
        AddHandler ctlOverLay_P_PageKind.DataChanged, AddressOf ctlOverLay_P_PageKind_DataChanged
        AddHandler ctlOverLay_P_StartPage.DataChanged, AddressOf ctlOverLay_P_StartPage_DataChanged
        AddHandler ctlOverLay_P_StartChapter.DataChanged, AddressOf ctlOverLay_P_StartChapter_DataChanged
        AddHandler ctlOverLay_P_Color.DataChanged, AddressOf ctlOverLay_P_Color_DataChanged
        AddHandler ctlOverLay_P_FontSize.DataChanged, AddressOf ctlOverLay_P_FontSize_DataChanged
        AddHandler ctlOverLay_P_FontType.DataChanged, AddressOf ctlOverLay_P_FontType_DataChanged
        AddHandler ctlOverLay_P_PrintPos.DataChanged, AddressOf ctlOverLay_P_PrintPos_DataChanged
        AddHandler ctlOverLay_P_SetAdjustLR.DataChanged, AddressOf ctlOverLay_P_SetAdjustLR_DataChanged
        AddHandler ctlOverLay_P_AmountAdjustLR.DataChanged, AddressOf ctlOverLay_P_AmountAdjustLR_DataChanged
        AddHandler ctlOverLay_P_SetAdjustTB.DataChanged, AddressOf ctlOverLay_P_SetAdjustTB_DataChanged
        AddHandler ctlOverLay_P_AmountAdjustTB.DataChanged, AddressOf ctlOverLay_P_AmountAdjustTB_DataChanged
        AddHandler ctlOverLay_S.DataChanged, AddressOf ctlOverLay_S_DataChanged
        AddHandler ctlOverLay_S_TypeSelect.DataChanged, AddressOf ctlOverLay_S_TypeSelect_DataChanged
        AddHandler ctlOverLay_S_StampType.DataChanged, AddressOf ctlOverLay_S_StampType_DataChanged
        AddHandler ctlOverLay_S_StampTypeUser.DataChanged, AddressOf ctlOverLay_S_StampTypeUser_DataChanged
        AddHandler ctlOverLay_S_Color.DataChanged, AddressOf ctlOverLay_S_Color_DataChanged
        AddHandler ctlOverLay_S_PrintPage.DataChanged, AddressOf ctlOverLay_S_PrintPage_DataChanged
        AddHandler ctlOverLay_S_FontSize.DataChanged, AddressOf ctlOverLay_S_FontSize_DataChanged
        AddHandler ctlOverLay_S_PrintPos.DataChanged, AddressOf ctlOverLay_S_PrintPos_DataChanged
        AddHandler ctlOverLay_S_SetAdjustLR.DataChanged, AddressOf ctlOverLay_S_SetAdjustLR_DataChanged
        AddHandler ctlOverLay_S_AmountAdjustLR.DataChanged, AddressOf ctlOverLay_S_AmountAdjustLR_DataChanged
        AddHandler ctlOverLay_S_SetAdjustTB.DataChanged, AddressOf ctlOverLay_S_SetAdjustTB_DataChanged
        AddHandler ctlOverLay_S_AmountAdjustTB.DataChanged, AddressOf ctlOverLay_S_AmountAdjustTB_DataChanged
        AddHandler ctlHeaderFooter.DataChanged, AddressOf ctlHeaderFooter_DataChanged
        AddHandler ctlPdf_A.DataChanged, AddressOf ctlPdf_A_DataChanged
        AddHandler ctlLinearizedPdf.DataChanged, AddressOf ctlLinearizedPdf_DataChanged
        AddHandler ctlSignatureSetting.DataChanged, AddressOf ctlSignatureSetting_DataChanged
        Controls.Add(pnlSetting)
        Controls.Add(lstSetting)
        Controls.Add(btnCancel)
        CancelButton = btnCancel
        KeyPreview = True
        AddHandler Load, AddressOf FSendDetailModeSetting_Load
        AddHandler KeyDown, AddressOf FScanSetting_KeyDown
    End Sub

    ''' <summary>Adds a setting control with its row in lstSetting.</summary>
    Private Function AddSetting(Of T As Control)(ByVal ctlSetting As T, ByVal enmKey As CConst.TypeProgramKey) As T
        ctlSetting.Name = enmKey.ToString()
        ctlSetting.Tag = lstSetting.Items.Count
        lstSetting.Items.Add(New ListViewItem(New String() {"", enmKey.ToString(), "", "", ""}))
        pnlSetting.Controls.Add(ctlSetting)
        Return ctlSetting
    End Function

    ''' <summary>
    ''' The dependent enabled states from the values the controls hold: the page-number and stamp
    ''' controls follow their check boxes, each amount control its adjustment setting.
    ''' </summary>
    Private Sub ObjectToGUI()
        SetControlEnable4AmountAdjust(ctlOverLay_D_SetAdjustLR.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustLR)
        SetControlEnable4AmountAdjust(ctlOverLay_D_SetAdjustTB.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustTB)
        SetControlEnablePrintOverLay_Page(ctlOverLay_P.chkData_Acs.Checked)
        SetControlEnablePrintOverLay_Stamp(ctlOverLay_S.chkData_Acs.Checked)
    End Sub

    ''' <summary>Marks the setting's row as changed.</summary>
    Private Sub DataChengedProcess(ByVal intListIndex As Integer, ByVal enmKey As CConst.TypeProgramKey)
        lstSetting.Items(intListIndex).SubItems(0).Text = GetResource("EditMode_Update")
    End Sub

    Private Sub SetControlEnable4AmountAdjust(ByVal blnEnabled As Boolean, ByVal enmKey As CConst.TypeProgramKey)
        pnlSetting.Controls(enmKey.ToString()).Enabled = blnEnabled
    End Sub

    Private Sub SetControlEnablePrintOverLay_Page(ByVal blnEnabled As Boolean)
        SetControlEnableOverLay("ctlOverLay_P_", blnEnabled, ctlOverLay_P_SetAdjustLR, ctlOverLay_P_SetAdjustTB)
    End Sub

    Private Sub SetControlEnablePrintOverLay_Stamp(ByVal blnEnabled As Boolean)
        SetControlEnableOverLay("ctlOverLay_S_", blnEnabled, ctlOverLay_S_SetAdjustLR, ctlOverLay_S_SetAdjustTB)
    End Sub

    ''' <summary>
    ''' Enables the sub-controls named with strPrefix; an amount control only when its adjustment
    ''' setting is on too.
    ''' </summary>
    Private Sub SetControlEnableOverLay(ByVal strPrefix As String, ByVal blnEnabled As Boolean, _
            ByVal ctlSetAdjustLR As UserControl.UCtlDetailCombo, ByVal ctlSetAdjustTB As UserControl.UCtlDetailCombo)
        For Each ctlSetting As Control In pnlSetting.Controls
            If ctlSetting.Name.StartsWith(strPrefix) Then
                ctlSetting.Enabled = blnEnabled
            End If
        Next
        SetControlEnable4AmountAdjust(blnEnabled AndAlso ctlSetAdjustLR.GetValue() <> Convert.ToString(False), [Enum].Parse(GetType(CConst.TypeProgramKey), strPrefix & "AmountAdjustLR"))
        SetControlEnable4AmountAdjust(blnEnabled AndAlso ctlSetAdjustTB.GetValue() <> Convert.ToString(False), [Enum].Parse(GetType(CConst.TypeProgramKey), strPrefix & "AmountAdjustTB"))
    End Sub

    ''' <summary>The plug-in's text for a resource key (the key itself where none is given).</summary>
    Private Function GetResource(ByVal strKey As String) As String
        Return If(myResources.GetString(strKey), strKey)
    End Function

End Class
End Namespace
