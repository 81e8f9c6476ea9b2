' Lets the user pick a file to import, choose whether rows are taken from the start row or the
' selected row, and, for ABBR imports of non-BIN files, choose a send mode. The constructor stores
' the shared CFileImportData and then myInit builds the controls from its Request and restores any
' earlier SettingData. The Next handler writes the choices back into SettingData and AppSetting
' and closes with Yes. Any other close asks the user to confirm first.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility

Namespace GUI.Common
    Friend Class FFileImportFileSelecter
        Inherits DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Base.FDialog

        ' 画面のリソース番号
        Private Enum FFileImportResource
            DT00001 = 1
            DT00005 = 5
        End Enum

        Private myFileImportData As CFileImportData
        Private myStatus As Fixed.EStatus

        Private myExceptionMessage As String

        Public Sub New(ByVal objFileImportData As CFileImportData)
            MyBase.New()
            'この呼び出しはデザイナで必要です。
            InitializeComponent()

            ' This must be assigned before myInit runs, because myInit reads the request and
            ' settings from it.
            myFileImportData = objFileImportData
            myInit()
        End Sub

        Private Sub myInit()
            Cursor.Current = Cursors.WaitCursor

            Me.myFormResourceSetting(Me.ToolTip1)
            ' The page counter counts this form as the next one: with 2 forms already listed and
            ' FormMaxPage 5, the title argument is "3/5".
            Me.Text = String.Format(Me.myGetResource(FFileImportResource.DT00001), (myFileImportData.Forms.Count + 1) & "/" & myFileImportData.AppSetting.FormMaxPage)
            Me.HelpProvider1.HelpNamespace = Me.myFileImportData.Request.CommonSetting.HelpPath

            ' The group starts hidden, and only fileNameSetting shows it, once a file is known.
            grpSendMode.Visible = False
            With Me.myFileImportData.Request
                If .ImportLimitSetting.Limit = Fixed.ELimit.LIST_SELECT Then
                    lblFromStartRowCount_No.Text = .ImportLimitSetting.ListStartRowCount.ToString()
                    lblFromSelectRowCount_No.Text = .ImportLimitSetting.ListSelectRowCount.ToString()
                    ' With a selected-row count of 0 there is no selected row to start from. That
                    ' option is greyed out and the start-row option is forced.
                    If .ImportLimitSetting.ListSelectRowCount < 1 Then
                        rdoFromSelectRowCount_Acs.Enabled = False
                        lblFromSelectRowCount.Enabled = False
                        lblFromSelectRowCount_No.Enabled = False
                        rdoFromStartRowCount_Acs.Checked = True
                    End If
                Else
                    ' Other limit modes offer no row choice, so the whole row panel is hidden.
                    pnlImportRow.Visible = False
                End If
                With .AbbrRequestItems.SendModeOptions
                    rdoEmail_Acs.Visible = .Email
                    rdoFax_Acs.Visible = .Fax
                    rdoIFax_Acs.Visible = .IFax
                End With
            End With

            With Me.myFileImportData.SettingData
                ' A non-empty file name means a file was chosen before, so the earlier choices are
                ' restored.
                If Not .FileData.Name = "" Then
                    If .ImportStartRow = True Then
                        Me.rdoFromStartRowCount_Acs.Checked = True
                    Else
                        '【開始取込行位置】ラジオボタン不活性チェック
                        If Me.rdoFromSelectRowCount_Acs.Enabled = False Then
                            Me.rdoFromStartRowCount_Acs.Checked = True
                        Else
                            Me.rdoFromSelectRowCount_Acs.Checked = True
                        End If
                    End If
                    '選択ファイル表示
                    Me.fileNameSetting()
                    If Me.myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
                        ' A stored value that matches none of the three cases leaves every
                        ' send-mode button unchanged.
                        Select Case .AbbrSendModeSelected
                            Case FFixed.EAbbrSendMode.EMAIL
                                rdoEmail_Acs.Checked = True
                            Case FFixed.EAbbrSendMode.FAX
                                rdoFax_Acs.Checked = True
                            Case FFixed.EAbbrSendMode.IFAX
                                rdoIFax_Acs.Checked = True
                        End Select
                    End If
                End If
            End With

            Cursor.Current = Cursors.Default
        End Sub

        ''' <summary>
        ''' Shows the chosen file, decides whether the send-mode group is visible, and enables Next.
        ''' The group is visible only when the file is not BIN and the import item is ABBR.
        ''' </summary>
        Private Sub fileNameSetting()
            With myFileImportData
                lblFile_No.Text = .SettingData.FileData.Name

                If .SettingData.FileData.FileClass = Fixed.EFileClass.BIN Then
                    grpSendMode.Visible = False
                Else
                    If .Request.ImportItem = Fixed.EImportItem.ABBR Then
                        grpSendMode.Visible = True
                    Else
                        grpSendMode.Visible = False
                    End If
                End If
                btnNext_Acs.Enabled = True
            End With
        End Sub

        Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
            Cursor.Current = Cursors.WaitCursor

            '取込設定データ
            Dim siSettingData As Data.Info.Parameter.CSettingData = Me.myFileImportData.SettingData

            '開始行設定
            siSettingData.ImportStartRow = Me.rdoFromStartRowCount_Acs.Checked

            ' Text files get the tab delimiter and CSV files get the comma. Other file classes
            ' keep their current delimiter flags, and these flags are only ever set to True here,
            ' never cleared.
            Select Case siSettingData.FileData.FileClass
                Case Fixed.EFileClass.TEXT
                    siSettingData.CsvTextDelimiterSetting.ChkTab = True
                Case Fixed.EFileClass.CSV
                    siSettingData.CsvTextDelimiterSetting.ChkComma = True
            End Select

            '宛先
            If myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
                ' Only Email and Fax are tested, so IFAX is stored whenever neither is checked,
                ' including when no button is checked.
                If rdoEmail_Acs.Checked = True Then
                    siSettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.EMAIL
                ElseIf rdoFax_Acs.Checked = True Then
                    siSettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX
                Else
                    siSettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.IFAX
                End If
            End If

            ' The dialog's position is saved so the next form can be shown at the same place.
            Me.myFileImportData.AppSetting.Point = Me.Location

            ' Setting the result closes the modal dialog, and the Yes value lets the Closing
            ' handler skip the confirmation.
            Me.DialogResult = Windows.Forms.DialogResult.Yes

        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub

        Private Sub FFileImportFileSelecter_Closing(ByVal sender As Object, _
                                                           ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            ' Any close other than Yes or No, such as Cancel or the window's close box, first asks
            ' the DT00005 question.
            If Not Me.DialogResult = Windows.Forms.DialogResult.Yes _
                    And Not Me.DialogResult = Windows.Forms.DialogResult.No Then
                Dim dlgres As Windows.Forms.DialogResult
                dlgres = MessageUtl.Question(Me, Me.myGetResource(FFileImportResource.DT00005))
                If dlgres = Windows.Forms.DialogResult.Yes Then
                    e.Cancel = False
                    ' Cancel is returned to the caller so it can tell an abandoned import from a
                    ' finished one.
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Else
                    ' The user declined, so the form stays open and takes focus back.
                    e.Cancel = True
                    Me.Activate()
                End If
            End If
        End Sub

        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' Opens the help file from the request's HelpPath at the keyword set for this form.
            Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
        End Sub
    End Class
End Namespace
