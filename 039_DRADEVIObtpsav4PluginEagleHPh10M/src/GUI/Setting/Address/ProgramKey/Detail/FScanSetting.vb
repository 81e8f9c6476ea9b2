Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Logic
Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Logic.SimpleSetting
Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Logic.ApplicationSetting
Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Define.WSDefineV4

Namespace GUI.Setting.Address.ProgramKey.Detail
Partial Public Class FScanSetting
    Inherits System.Windows.Forms.Form

    Friend btnCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' Column 0 of each row receives the error marker and column 4 receives the joined error
    ''' messages, so every row needs at least five subitems.
    ''' </summary>
    Friend lstSetting As System.Windows.Forms.ListView
    Friend ctlOverLay_D_PrintPage As UserControl.UCtlDetailCombo
    Friend ctlOverLay_D_Color As UserControl.UCtlDetailCombo
    Friend ctlOverLay_D_FontSize As UserControl.UCtlDetailCombo
    Friend ctlOverLay_D_PrintPos As UserControl.UCtlDetailCombo
    Friend ctlOverLay_D_SetAdjustLR As UserControl.UCtlDetailCombo
    Friend ctlOverLay_D_SetAdjustTB As UserControl.UCtlDetailCombo
    ''' <summary>
    ''' The chkData_Acs state of this check control decides whether the page-number sub-controls are
    ''' enabled.
    ''' </summary>
    Friend ctlOverLay_P As UserControl.UCtlDetailCheck
    Friend ctlOverLay_P_PageKind As UserControl.UCtlDetailCombo
    Friend ctlOverLay_P_Color As UserControl.UCtlDetailCombo
    Friend ctlOverLay_P_FontSize As UserControl.UCtlDetailCombo
    Friend ctlOverLay_P_PrintPos As UserControl.UCtlDetailCombo
    Friend ctlOverLay_P_SetAdjustLR As UserControl.UCtlDetailCombo
    Friend ctlOverLay_P_SetAdjustTB As UserControl.UCtlDetailCombo
    ''' <summary>
    ''' The chkData_Acs state of this check control decides whether the stamp sub-controls are
    ''' enabled, including after a stamp type change.
    ''' </summary>
    Friend ctlOverLay_S As UserControl.UCtlDetailCheck
    Friend ctlOverLay_S_Color As UserControl.UCtlDetailCombo
    Friend ctlOverLay_S_StampType As UserControl.UCtlDetailCombo
    Friend ctlOverLay_S_PrintPage As UserControl.UCtlDetailCombo
    Friend ctlOverLay_S_FontSize As UserControl.UCtlDetailCombo
    Friend ctlOverLay_S_PrintPos As UserControl.UCtlDetailCombo
    Friend ctlOverLay_S_SetAdjustLR As UserControl.UCtlDetailCombo
    Friend ctlOverLay_S_SetAdjustTB As UserControl.UCtlDetailCombo
    ''' <summary>
    ''' Each amount range control is paired with the SetAdjust combo for the same direction. Its
    ''' enabled state is driven by that combo's value.
    ''' </summary>
    Friend ctlOverLay_D_AmountAdjustLR As UserControl.UCtlDetailRange
    Friend ctlOverLay_D_AmountAdjustTB As UserControl.UCtlDetailRange
    Friend ctlOverLay_P_AmountAdjustLR As UserControl.UCtlDetailRange
    Friend ctlOverLay_P_AmountAdjustTB As UserControl.UCtlDetailRange
    Friend ctlOverLay_S_AmountAdjustLR As UserControl.UCtlDetailRange
    Friend ctlOverLay_S_AmountAdjustTB As UserControl.UCtlDetailRange
    Friend ctlOverLay_P_StartPage As UserControl.UCtlDetailText
    Friend ctlOverLay_P_StartChapter As UserControl.UCtlDetailText
    Friend ctlOverLay_S_TypeSelect As UserControl.UCtlDetailCombo
    Friend ctlOverLay_S_StampTypeUser As UserControl.UCtlDetailCombo
    Friend ctlHeaderFooter As UserControl.UCtlDetailHeaderFooter
    Friend ctlOverLay_D_FontType As UserControl.UCtlDetailCombo
    Friend ctlOverLay_P_FontType As UserControl.UCtlDetailCombo
    Friend ctlLinearizedPdf As UserControl.UCtlDetailCheck
    Friend ctlPdf_A As UserControl.UCtlDetailCombo
    Friend ctlSignatureSetting As UserControl.UCtlDetailCombo

#Region " Handle Event "


    ''' <summary>
    ''' EventHandler Overlay Document Print Page DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_PrintPage_DataChanged(sender As System.Object, e As System.EventArgs)
        ' The sender's Tag must hold a value Convert.ToInt32 accepts. A Tag of Nothing gives 0,
        ' and a non-numeric string throws FormatException. The same rule applies to every handler
        ' below that reads Tag.
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_PrintPage)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Document Color DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_Color_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_Color)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Document Font Size DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_FontSize_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_FontSize)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Document Font Type DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_FontType_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_FontType)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Document Print Position DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_PrintPos_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_PrintPos)
    End Sub

    ''' <summary>
    ''' Event handler: Horizontal adjustment for Overlay destination DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_SetAdjustLR_DataChanged(sender As Object, e As EventArgs)
        ' The amount range is enabled unless the combo value is exactly Convert.ToString(False),
        ' which is "False". Any other value, including an empty one, enables it. The enable state
        ' is set before the change is recorded.
        SetControlEnable4AmountAdjust(ctlOverLay_D_SetAdjustLR.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustLR)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_SetAdjustLR)
    End Sub

    ''' <summary>
    ''' Event handler: Adjustment amount in horizontal direction for Overlay destination DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_AmountAdjustLR_DataChanged(sender As Object)
        ' This handler takes only the sender, so it can be attached only to an event whose
        ' delegate has that single parameter, not to a standard EventHandler.
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustLR)
    End Sub

    ''' <summary>
    ''' Event handler: Vertical adjustment for Overlay destination DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_SetAdjustTB_DataChanged(sender As Object, e As EventArgs)
        ' Same rule as the horizontal adjustment, applied to the vertical amount control.
        SetControlEnable4AmountAdjust(ctlOverLay_D_SetAdjustTB.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustTB)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_SetAdjustTB)
    End Sub

    ''' <summary>
    ''' Event handler: Adjustment amount in vertical direction for Overlay destination DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_D_AmountAdjustTB_DataChanged(sender As Object)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_D_AmountAdjustTB)
    End Sub

    ''' <summary>
    ''' Event handler: Print Overlay Aged Paper DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_DataChanged(sender As System.Object, e As System.EventArgs)
        ' The page-number sub-controls follow the check box state on every change, so they stay in
        ' step with the check box.
        SetControlEnablePrintOverLay_Page(ctlOverLay_P.chkData_Acs.Checked)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Page DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_StartPage_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_StartPage)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Chapter DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_StartChapter_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_StartChapter)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Page DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_PageKind_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_PageKind)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Color DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_Color_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_Color)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Font Size DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_FontSize_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_FontSize)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Font Type DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_FontType_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_FontType)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Print Position DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_PrintPos_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_PrintPos)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Horizontal adjustment DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_SetAdjustLR_DataChanged(sender As Object, e As EventArgs)
        ' Same rule as the destination horizontal adjustment: only the exact value "False"
        ' disables the matching amount control.
        SetControlEnable4AmountAdjust(ctlOverLay_P_SetAdjustLR.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_P_AmountAdjustLR)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_SetAdjustLR)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Adjustment amount in horizontal direction DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_AmountAdjustLR_DataChanged(sender As Object)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_AmountAdjustLR)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Vertical adjustment DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_SetAdjustTB_DataChanged(sender As Object, e As EventArgs)
        ' Same rule for the vertical page-number adjustment, with the enable state set before the
        ' change is recorded.
        SetControlEnable4AmountAdjust(ctlOverLay_P_SetAdjustTB.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_P_AmountAdjustTB)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_SetAdjustTB)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Aged Paper Adjustment amount in vertical direction DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_P_AmountAdjustTB_DataChanged(sender As Object)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_P_AmountAdjustTB)
    End Sub

    ''' <summary>
    ''' EventHandler Print Overlay Stamp DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_DataChanged(sender As System.Object, e As System.EventArgs)
        ' The stamp sub-controls follow the stamp check box state, the same way the page-number
        ' controls follow theirs.
        SetControlEnablePrintOverLay_Stamp(ctlOverLay_S.chkData_Acs.Checked)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Stamp Type DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_TypeSelect_DataChanged(sender As System.Object, e As System.EventArgs)
        ' A type change re-applies the stamp enable rules. It passes the stamp check box state,
        ' not the selected type, so stamp-dependent controls are recomputed whenever the type
        ' changes.
        SetControlEnablePrintOverLay_Stamp(ctlOverLay_S.chkData_Acs.Checked)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_TypeSelect)
    End Sub
    ''' <summary>
    ''' EventHandler Overlay Stamp Type DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_StampTypeUser_DataChanged(sender As System.Object, e As System.EventArgs)
        ' The user stamp type only records the change. Unlike TypeSelect, it does not re-apply the
        ' stamp enable rules.
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_StampTypeUser)
    End Sub

    ''' <summary>
    ''' Event handler: Header/Footer DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlHeaderFooter_DataChanged(sender As System.Object, e As System.EventArgs)
        ' The header and footer control is handled as a single item, recorded under one key.
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlHeaderFooter)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Stamp Type DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_StampType_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_StampType)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Stamp Color DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_Color_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_Color)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Stamp Print Page DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_PrintPage_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_PrintPage)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Stamp Font Size DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_FontSize_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_FontSize)
    End Sub

    ''' <summary>
    ''' EventHandler Overlay Stamp Print Position DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_PrintPos_DataChanged(sender As System.Object, e As System.EventArgs)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_PrintPos)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Stamp Horizontal Adjustment DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_SetAdjustLR_DataChanged(sender As Object, e As EventArgs)
        ' Same rule for the stamp horizontal adjustment amount.
        SetControlEnable4AmountAdjust(ctlOverLay_S_SetAdjustLR.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_S_AmountAdjustLR)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_SetAdjustLR)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Stamp Horizontal Adjustment DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_AmountAdjustLR_DataChanged(sender As Object)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_AmountAdjustLR)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Stamp Vertical Adjustment DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_SetAdjustTB_DataChanged(sender As Object, e As EventArgs)
        ' Same rule for the stamp vertical adjustment amount.
        SetControlEnable4AmountAdjust(ctlOverLay_S_SetAdjustTB.GetValue() <> Convert.ToString(False), CConst.TypeProgramKey.ctlOverLay_S_AmountAdjustTB)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_SetAdjustTB)
    End Sub

    ''' <summary>
    ''' Event handler: Overlay Stamp Vertical Adjustment DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub ctlOverLay_S_AmountAdjustTB_DataChanged(sender As Object)
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlOverLay_S_AmountAdjustTB)
    End Sub

    ''' <summary>
    ''' EventHandler PDF/A DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlPdf_A_DataChanged(sender As System.Object, e As System.EventArgs)
        ' The PDF/A change only records the new value. It changes no other control's enabled
        ' state.
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlPdf_A)
    End Sub

    ''' <summary>
    ''' EventHandler Linearized PDF DataChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlLinearizedPdf_DataChanged(sender As System.Object, e As System.EventArgs)
        ' The linearized PDF check box records its change without enabling or disabling other
        ' controls.
        DataChengedProcess(Convert.ToInt32(CType(sender, Control).Tag), CConst.TypeProgramKey.ctlLinearizedPdf)
    End Sub

    ''' <summary>
    ''' EventHandler PDF Signature Setting DataChanged</summary>
    ''' <param name="sender">Event sender</param>
    ''' <param name="e">Event info</param>
    Private Sub ctlSignatureSetting_DataChanged(sender As Object, e As EventArgs)
        ' DirectCast requires the sender to be a Control or a derived type. Any other sender
        ' throws InvalidCastException, as CType does in the other handlers.
        DataChengedProcess(Convert.ToInt32(DirectCast(sender, Control).Tag), CConst.TypeProgramKey.ctlSignatureSetting)
    End Sub

    ''' <summary>
    ''' The controls are filled from the read data when the form loads. Handlers that fire while the
    ''' values are being set can record those values as changes.
    ''' </summary>
    Private Sub FSendDetailModeSetting_Load(sender As Object, e As EventArgs)
        'Set GUI value from read data
        ObjectToGUI()
    End Sub

    Private Sub FScanSetting_KeyDown(sender As Object, e As KeyEventArgs)
        If (e.Alt AndAlso e.KeyCode = Keys.F4) Then
            ' Alt+F4 goes through the Cancel button, so closing from the keyboard follows the same
            ' path as pressing Cancel. PerformClick raises Click only when the button can be
            ' selected, so a disabled or hidden Cancel button ignores it.
            btnCancel.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Set Error Message
    ''' </summary>
    ''' <param name="strListIndex"></param>
    ''' <param name="objErrorListItem"></param>
    ''' <remarks></remarks>
    Private Sub SetErrorMessage(strListIndex As String, objErrorListItem As ErrorListItem)
        ' The pattern value is copied to a local, passed to ToResource, then written back to the
        ' item. Any change ToResource makes through a ByRef parameter therefore reaches the item.
        ' If the parameter is ByVal, the write-back leaves the value unchanged.
        Dim strErrorFormatPatternValue As String = objErrorListItem.ErrorFormatPatternValue
        Dim errorMessage As String = CValidateError.ToResource(objErrorListItem.ErrorStatus, strErrorFormatPatternValue)
        objErrorListItem.ErrorFormatPatternValue = strErrorFormatPatternValue
        ' Column 4 collects every error for one row. The first message fills an empty cell, and
        ' later messages are appended with a comma separator, so errors "A" then "B" give "A, B".
        ' The index must parse as an integer and must name an existing row, or Convert or the
        ' Items indexer throws.
        If (lstSetting.Items(Convert.ToInt32(strListIndex)).SubItems(4).Text = "") Then
            lstSetting.Items(Convert.ToInt32(strListIndex)).SubItems(4).Text = GetResource(errorMessage)
        Else
            lstSetting.Items(Convert.ToInt32(strListIndex)).SubItems(4).Text += ", " + GetResource(errorMessage)
        End If
        ' Column 0 is set to the error marker on every call, even when column 4 already held a
        ' message.
        lstSetting.Items(Convert.ToInt32(strListIndex)).SubItems(0).Text = GetResource("EditMode_Error")
    End Sub

#End Region


End Class
End Namespace
