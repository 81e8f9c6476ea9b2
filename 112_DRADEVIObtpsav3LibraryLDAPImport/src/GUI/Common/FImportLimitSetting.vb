' A dialog that lets the user choose whether the import starts from the first row or from the
' selected row, and, for abbreviated-dial imports, which send mode (email, fax or I-fax) to use.
' The constructor keeps the shared CLDAPImportData and calls myInit, which first sets up controls
' from Request and then restores earlier choices from SettingData. The Next button writes the
' choices back to SettingData, saves the window position in AppSetting and sets DialogResult to
' Yes. Any other way of closing goes through a confirmation prompt in the Closing handler.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility

Namespace GUI.Common
Friend Class FImportLimitSetting
    Inherits Base.FDialog

#Region "インスタンス変数"
    ''' <summary>
    ''' Shared with the caller. myInit reads it, and btnNext_Acs_Click writes the user's choices
    ''' back into it, so the caller sees them after the dialog closes.
    ''' </summary>
    Private myLDAPImportData As CLDAPImportData
#End Region

    Public Sub New(ByVal objLDAPImportData As CLDAPImportData)
        Me.InitializeComponent()

        ' Must be assigned before myInit, because myInit dereferences it throughout.
        Me.myLDAPImportData = objLDAPImportData
        Me.myInit()
    End Sub

    Private Sub myInit()
        'カーソルを砂時計にする.
        Cursor.Current = Cursors.WaitCursor

        '画面リソースを設定する.
        Me.myFormResourceSetting(Me.ToolTip1)

        'Help
        Me.HelpProvider1.HelpNamespace = Me.myLDAPImportData.Request.CommonSetting.HelpPath

        With Me.myLDAPImportData.Request
            '一覧選択による取込限度数が設定されている場合
            If .ImportLimitSetting.Limit = Fixed.ELimit.LIST_SELECT Then
                Me.lblFromStartRowCount_No.Text = myLDAPImportData.Request.ImportLimitSetting.ListStartRowCount.ToString
                Me.lblFromSelectRowCount_No.Text = myLDAPImportData.Request.ImportLimitSetting.ListSelectRowCount.ToString

                '選択行からの取込限度数が１未満の場合
                If .ImportLimitSetting.ListSelectRowCount < 1 Then
                    Me.rdoFromStartRowCount_Acs.Checked = True
                    Me.rdoFromSelectRowCount_Acs.Enabled = False
                    Me.lblFromSelectRowCount.Enabled = False
                    Me.lblFromSelectRowCount_No.Enabled = False
                End If

            Else
                '先頭行から取込を行うので、ラジオボタン非表示.
                Me.pnlImportRow.Visible = False
            End If
            Select Case .ImportItem
                Case Fixed.EImportItem.ABBR
                    '短縮登録の場合、宛先区分選択ラジオボタン表示項目
                    With .AbbrRequestItems.SendModeOptions
                        Me.rdoEmail_Acs.Visible = .Email
                        ' When email is not offered, the fax button is preselected if fax is
                        ' offered. Otherwise the I-fax button is preselected, replacing the
                        ' default email choice.
                        If Not .Email Then
                            If .Fax Then
                                Me.rdoFax_Acs.Checked = True
                            Else
                                Me.rdoIFax_Acs.Checked = True
                            End If
                        End If
                        Me.rdoFax_Acs.Visible = .Fax
                        Me.rdoIFax_Acs.Visible = .IFax
                    End With
                Case Fixed.EImportItem.TRACK
                    '部門登録の場合、宛先区分選択画面非表示.
                    Me.pnlSendModeSelect.Visible = False
                Case Fixed.EImportItem.USER
                    'ユーザー登録の場合、宛先区分選択画面非表示.
                    Me.pnlSendModeSelect.Visible = False
                    With .UserRequestItems
                        '認証サーバの種別と部門管理の設定に応じて、ウィンドウタイトル変更.
                        If (.AuthTypeServer = False) Or (.TrackOnWith = True) Then
                            Me.Text = myGetResource(1)
                        End If
                    End With
            End Select
        End With

        ' ImportLimitSetting is set to True only by the Next button, so this block restores
        ' choices from an earlier completed pass through the dialog.
        With Me.myLDAPImportData.SettingData
            'インポート取込み限度がある場合、使用者で選択し、ラジオボタンを設定する.
            If .ImportLimitSetting = True Then

                '取込開始行がONの場合は先頭行から、OFFの場合は選択行から.
                If .ImportStartRow = True Then
                    Me.rdoFromStartRowCount_Acs.Checked = True
                ElseIf Me.myLDAPImportData.Request.ImportLimitSetting.Limit = Fixed.ELimit.LIST_SELECT AndAlso _
                       Me.myLDAPImportData.Request.ImportLimitSetting.ListSelectRowCount >= 1 Then
                    Me.rdoFromSelectRowCount_Acs.Checked = True
                End If

                '取込データが短縮登録の場合、短縮登録時に選択した宛先区分ラジオボタンをONにする.
                '他は初期値、email_defaultため、設定しない.
                If Me.myLDAPImportData.Request.ImportItem.Equals(Fixed.EImportItem.ABBR) Then
                    With .AbbrSendModeSelected
                        ' Equals compares the boxed enum values, so only an exact mode match
                        ' checks a button. An unmatched value leaves the current selection
                        ' unchanged.
                        If .Equals(FFixed.EAbbrSendMode.EMAIL) Then
                            Me.rdoEmail_Acs.Checked = True
                        ElseIf .Equals(FFixed.EAbbrSendMode.FAX) Then
                            Me.rdoFax_Acs.Checked = True
                        ElseIf .Equals(FFixed.EAbbrSendMode.IFAX) Then
                            Me.rdoIFax_Acs.Checked = True
                        End If
                    End With
                End If
            End If
        End With

        'カーソルを元に戻す.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        'カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        With Me.myLDAPImportData.SettingData
            '取込制限数ありに設定.
            .ImportLimitSetting = True

            '取込開始行代入.
            .ImportStartRow = Me.rdoFromStartRowCount_Acs.Checked

            '短縮登録の場合、使用者選択した宛先種別を選択する.
            If Me.myLDAPImportData.Request.ImportItem.Equals(Fixed.EImportItem.ABBR) Then
                If Me.rdoEmail_Acs.Checked Then
                    .AbbrSendModeSelected = FFixed.EAbbrSendMode.EMAIL
                ElseIf Me.rdoFax_Acs.Checked Then
                    .AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX
                Else
                    .AbbrSendModeSelected = FFixed.EAbbrSendMode.IFAX
                End If
            End If

        End With

        ' The window location is stored so that later dialogs can reopen at the same position.
        Me.myLDAPImportData.AppSetting.Point = Me.Location
        '正常終了.
        Me.DialogResult = DialogResult.Yes
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' DialogResult is still None here, so the Closing handler asks the user to confirm before
        ' the dialog closes.
        Me.Close()
    End Sub

    '呼び出し方によって確認するか変える
    Private Sub FImportLimitSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Yes and No are treated as deliberate results and close without a prompt. Every other
        ' result, including the title-bar close button, asks first.
        If (Me.DialogResult <> DialogResult.Yes And Me.DialogResult <> DialogResult.No) Then
            ' Setting Cancel after confirmation lets the caller tell an abandoned dialog apart
            ' from one completed with Next.
            If MessageUtl.Question(Me, Me.myGetResource(2)) = DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = DialogResult.Cancel
            Else
                ' The close is vetoed and the dialog is brought back to the front so the user can
                ' continue.
                e.Cancel = True
                '最前面に持ってくる
                Me.Activate()
            End If
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file set in myInit, using the keyword that HelpProvider1 holds for this
        ' form.
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
