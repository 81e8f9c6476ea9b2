' Wizard page of a file import dialog that shows the chosen file, lets the user choose whether
' import starts from the first row or from the selected list row and, for address imports of
' non-BIN files, pick a send mode. The constructor takes the shared import data object and fills
' the controls from its request and from previously saved settings, so revisiting the page
' restores earlier choices. The Next button writes the choices back into that same settings
' object, stores the window position and ends the dialog with Yes; any other close asks for
' confirmation first.
Option Strict On
Namespace GUI.Common

    Friend Class FFileImportFileSelecter

#Region " メンバー変数 "

        ''' <summary>
        ''' Shared with the other wizard pages: Request and AppSetting are only read here, while
        ''' SettingData and AppSetting.Point are written.
        ''' </summary>
        Private myFileImportData As Data.CFileImportData

        Private myStatus As Constant.Fixed.EStatus
        Private myExceptionMessage As String

#End Region

#Region " コンストラクタ "
        Public Sub New(ByVal objFileImportData As Data.CFileImportData)
            MyBase.New()
            '
            InitializeComponent()
            '
            myFileImportData = objFileImportData
            Call myInit()
        End Sub
#End Region

#Region " 初期表示 "
        Private Sub myInit()
            '
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            '
            myFormResourceSetting(ToolTip1)
            ' Page counter in the title: with two entries in Forms and FormMaxPage 5 the title
            ' gets "3/5".
            Me.Text = String.Format(myGetResource(1), _
                                        myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)
            HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
            ' Hidden until a file is known; fileNameSetting decides the final visibility.
            grpSendMode.Visible = False

            With myFileImportData.Request
                If .ImportLimitSetting.Limit = Constant.Fixed.ELimit.LIST_SELECT Then
                    lblFromStartRowCount_No.Text = .ImportLimitSetting.ListStartRowCount.ToString()
                    lblFromSelectRowCount_No.Text = .ImportLimitSetting.ListSelectRowCount.ToString()
                    ' With no selected list row (count below 1) the selected-row option is
                    ' disabled and the first-row option is forced.
                    If .ImportLimitSetting.ListSelectRowCount < 1 Then
                        rdoFromSelectRowCount_Acs.Enabled = False
                        lblFromSelectRowCount.Enabled = False
                        lblFromSelectRowCount_No.Enabled = False
                        rdoFromStartRowCount_Acs.Checked = True
                    End If
                Else
                    ' The start-row choice only applies to the LIST_SELECT limit, so the whole
                    ' panel is hidden otherwise.
                    pnlImportRow.Visible = False
                End If
                '送信モードごとのラジオボタン表示
                With .AbbrRequestItems.SendModeOptions
                    ' Only the send modes the request allows are offered.
                    rdoEmail_Acs.Visible = .Email
                    rdoFax_Acs.Visible = .Fax
                    rdoIFax_Acs.Visible = .IFax
                End With
            End With

            With myFileImportData.SettingData
                ' Restoring happens only when a file name was saved earlier; fileNameSetting is
                ' the only place in this form that enables Next.
                If .FileData.Name <> "" Then    '前に選択したファイルがある場合
                    '取込み開始位置の選択状態復元
                    If .ImportStartRow = True Then
                        rdoFromStartRowCount_Acs.Checked = True
                    ElseIf rdoFromSelectRowCount_Acs.Enabled = False Then
                        rdoFromStartRowCount_Acs.Checked = True
                    Else
                        rdoFromSelectRowCount_Acs.Checked = True
                    End If
                    'ファイル名称を設定
                    Call fileNameSetting()

                    'アドレス取込時であれば送信モードの選択を復元
                    If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
                        ' A saved value matching none of these cases leaves the radio buttons as
                        ' they are.
                        Select Case .AbbrSendModeSelected
                            Case Constant.FFixed.EAbbrSendMode.EMAIL
                                rdoEmail_Acs.Checked = True
                            Case Constant.FFixed.EAbbrSendMode.FAX
                                rdoFax_Acs.Checked = True
                            Case Constant.FFixed.EAbbrSendMode.IFAX
                                rdoIFax_Acs.Checked = True
                        End Select
                    End If
                End If
            End With

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Sub

        ''' <summary>
        ''' Shows the file name, sets send mode visibility (hidden for BIN, shown only for address
        ''' imports) and enables Next.
        ''' </summary>
        Private Sub fileNameSetting()
            With myFileImportData
                lblFile_No.Text = .SettingData.FileData.Name
                'BINファイルの場合は送信モード選択を非表示
                If .SettingData.FileData.FileClass = Constant.Fixed.EFileClass.BIN Then
                    grpSendMode.Visible = False
                ElseIf .Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
                    'アドレス取込時は送信モード選択を表示
                    grpSendMode.Visible = True
                Else
                    grpSendMode.Visible = False
                End If
                btnNext_Acs.Enabled = True
            End With
        End Sub

#End Region

        Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            With myFileImportData.SettingData
                ' Read back on the next visit to restore the start-row radio button.
                .ImportStartRow = rdoFromStartRowCount_Acs.Checked
                ' Sets the default delimiter: tab for TEXT, comma for CSV; other file classes keep
                ' their delimiter settings, and other flags are not cleared.
                Select Case .FileData.FileClass
                    Case Constant.Fixed.EFileClass.TEXT
                        .CsvTextDelimiterSetting.ChkTab = True
                    Case Constant.Fixed.EFileClass.CSV
                        .CsvTextDelimiterSetting.ChkComma = True
                End Select

                'アドレス取込みの場合は、送信モードを設定
                If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
                    ' IFAX is the fallback whenever neither Email nor Fax is checked, including
                    ' when no radio button is checked.
                    If rdoEmail_Acs.Checked Then
                        .AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.EMAIL
                    ElseIf rdoFax_Acs.Checked Then
                        .AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX
                    Else
                        .AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.IFAX
                    End If
                End If
            End With

            ' Saved so the next page can open at the same position.
            myFileImportData.AppSetting.Point = Me.Location

            '== 処理結果 == 
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes

        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub

        Private Sub FFileImportFileSelecter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

            ' Yes and No come from navigation and close without asking; the Cancel button or
            ' window close asks first, confirming marks the result Cancel, declining keeps the
            ' form open and reactivates it.
            If Me.DialogResult <> DialogResult.Yes And Me.DialogResult <> DialogResult.No Then

                If Utility.MessageUtl.Question(Me, myGetResource(5)) = System.Windows.Forms.DialogResult.Yes Then

                    e.Cancel = False
                    Me.DialogResult = DialogResult.Cancel

                Else
                    e.Cancel = True
                    Me.Activate()
                End If

            End If
        End Sub

        '== ヘルプ表示 == 
        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' Opens the help file with the keyword the HelpProvider holds for this form.
            System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
        End Sub
    End Class

End Namespace
