' Dialog step of the device import where the user chooses the row at which imported data begins
' and moves Next, Back or Cancel. The caller reads the result from DialogResult: Yes for Next, No
' for Back, Cancel after a confirmed exit. The choice is written into the shared import data's
' SettingData before the dialog closes. myInit must run after InitializeComponent because it fills
' controls and creates the message box that the cancel paths use.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.Popup
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.Fixed

Namespace GUI
Friend Class frmImportFileSelecter
#Region "フィールド"
    ''' <summary>
    ''' Source of the request settings (message title, help path, row limits) read in myInit.
    ''' </summary>
    Private myDeviceImportController As CDeviceImportController
    ''' <summary>
    ''' Import data shared with the caller; Next writes the row choice into it.
    ''' </summary>
    Private myDeviceImportData As Data.CDeviceImportData
    Private myStatus As EStatus
    Private myMessageBox As DispMsgBox
#End Region

#Region "コンストラクタ"
    Public Sub New(ByVal objDeviceImportController As CDeviceImportController, ByVal objDeviceImportData As Data.CDeviceImportData)
        InitializeComponent()
        myDeviceImportController = objDeviceImportController
        myDeviceImportData = objDeviceImportData
        myInit()
    End Sub
#End Region

#Region "ボタン押下アクション"
    Private Sub btnFileSelect_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        ' ImportStartRow is True when "from start row" is chosen and False when "from selected
        ' row" is chosen.
        With myDeviceImportData.SettingData
            .ImportStartRow = rdoFromStartRowCount_Acs.Checked
        End With
        DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If myMessageBox.ShowYesNoMsg("Message_End_Confirm") = Windows.Forms.DialogResult.Yes Then
            DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            ' None keeps the modal dialog open after the user declines to quit.
            DialogResult = Windows.Forms.DialogResult.None
            Activate()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Alt+F4 asks for the same confirmation as Cancel; Yes closes the dialog with Cancel.
    ''' </summary>
    Private Sub FFileImportFileSelecter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Alt Then
            If e.KeyCode = Keys.F4 Then
                If myMessageBox.ShowYesNoMsg("Message_End_Confirm") = Windows.Forms.DialogResult.Yes Then
                    DialogResult = Windows.Forms.DialogResult.Cancel
                Else
                    e.Handled = True
                End If
            End If
        End If
        ' Runs after every key press, so the form is brought to the front again, including after
        ' the confirmation box closes.
        Activate()
    End Sub

    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub myInit()
        'カーソル
        Cursor.Current = Cursors.WaitCursor
        'メッセージクラス
        myMessageBox = New DispMsgBox(myDeviceImportController.Request.CommonSetting.MessageBoxTitle)
        'フォームスタイル
        Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_600_440, btnNext_Acs, btnCancel, HelpProvider1, myDeviceImportController.Request.CommonSetting.HelpPath, ToolTip1, False, False)

        '行数制限
        With myDeviceImportController.Request
            ' The row choice panel is shown only when the import is limited by selected list rows;
            ' otherwise it is hidden.
            If .ImportLimitSetting.Limit = ELimit.LIST_SELECT Then
                'リスト選択行で制限されている場合
                lblFromStartRowCount_No.Text = .ImportLimitSetting.ListStartRowCount.ToString
                lblFromSelectRowCount_No.Text = .ImportLimitSetting.ListSelectRowCount.ToString
                ' A selected row count of zero or less disables the selected-row option and forces
                ' the start-row option, so Next never submits the disabled choice.
                If .ImportLimitSetting.ListSelectRowCount < 1 Then
                    'リスト選択行に空きがない場合
                    rdoFromSelectRowCount_Acs.Enabled = False
                    lblFromSelectRowCount.Enabled = False
                    lblFromSelectRowCount_No.Enabled = False
                    rdoFromStartRowCount_Acs.Checked = True
                Else
                    rdoFromSelectRowCount_Acs.Checked = True
                End If
            Else
                pnlImportRow.Visible = False
            End If
        End With

        'カーソル
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.FormControl.FormInit.DoShowHelp(Me, HelpProvider1)
    End Sub


End Class
End Namespace
