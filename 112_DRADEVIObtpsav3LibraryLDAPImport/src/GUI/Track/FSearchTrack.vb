' A dialog that lets the user pick an LDAP directory and search it either for OU entries or for
' the values of a chosen attribute. The search result is stored, with duplicates removed, in the
' SearchTrack settings of the shared import data. The constructor sets up the help path and
' resources. The first Activated event fills the directory combo, seeds the attribute combo and
' copies the saved settings onto the controls. Search validates the input, runs the OU or
' attribute search and then cutDuplicat, and only on success writes the controls back and closes
' with Yes. Back resets SearchTrack and closes with No, and any other close must be confirmed.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility

Namespace GUI.Track
Friend Class FSearchTrack
    Inherits GUI.Base.FDialog

#Region "インスタンス変数"

    ''' <summary>
    ''' Import state passed in by the caller; the dialog reads request settings from it and writes
    ''' SearchTrack results and the form position back into it.
    ''' </summary>
    Private myLDAPImportData As CLDAPImportData

    ''' <summary>
    ''' Recreated on each setDirectories call; its ProviderDataCollection is indexed by
    ''' cmbDirectories.SelectedIndex in both search methods, so the combo items and the collection
    ''' entries must stay in the same order.
    ''' </summary>
    Private myProviderDataController As bt.psa.v2.Library.LDAPSearchLib.CProviderDataController

    ''' <summary>
    ''' Becomes True after the first Activated event, so mySetting and the AddHandler run only once
    ''' even though Activated fires every time the form regains focus.
    ''' </summary>
    Private myActivate As Boolean

#End Region

#Region "コンストラクタ処理"

    Public Sub New(ByVal objLDAPImportData As CLDAPImportData)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

        myLDAPImportData = objLDAPImportData

        ' myInit reads HelpPath from myLDAPImportData, so it must run after the field is assigned
        ' above.
        myInit()


    End Sub

#End Region

#Region "初期表示部"

    Private Sub myInit()
        myFormResourceSetting(Me.ToolTip1)
        'HELP
        Me.HelpProvider1.HelpNamespace = myLDAPImportData.Request.CommonSetting.HelpPath

        ResourceUtl.setNecessary(Me.rdoPasswordTextBox_Acs.Text, False)


    End Sub

    ''' <summary>
    ''' Order matters: directories are loaded before setGUIData because it only sets the saved
    ''' directory index when the combo has items, and the attribute combo is seeded before
    ''' setGUIData overwrites its text with the saved value.
    ''' </summary>
    Private Sub mySetting()
        Cursor.Current = Cursors.WaitCursor

        ' For any import limit other than LIST_SELECT, the title is replaced and Back is disabled.
        If myLDAPImportData.Request.ImportLimitSetting.Limit <> ELimit.LIST_SELECT Then
            Me.Text = myGetResource(2)
            btnBack_Acs.Enabled = False
        End If

        setDirectories()

        updateDisplay_Track(Me.cmbTrackAttributeName)

        setGUIData(True)

        Me.cmbDirectories.Focus()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "GUIデータ入出力"

    ''' <summary>
    ''' True copies the stored SearchTrack settings onto the controls; False copies the controls
    ''' back. It is called with False only after a successful search and duplicate removal, so a
    ''' failed search leaves the stored settings as they were.
    ''' </summary>
    Private Sub setGUIData(ByVal blnToGUI As Boolean)

        With myLDAPImportData.SettingData.SearchTrack

            If blnToGUI Then

                ' Setting SelectedIndex on an empty ComboBox to anything but -1 throws, hence the
                ' item-count guard.
                If Me.cmbDirectories.Items.Count > 0 Then Me.cmbDirectories.SelectedIndex = .Directories
                Me.rdoTrackFromOU_Acs.Checked = .TrackToOU
                Me.rdoTrackFromAttribute_Acs.Checked = .TrackToAttribute
                ' Assigned through Text rather than SelectedIndex, so a saved attribute name that
                ' is not in the list is still shown and used by searchUser.
                Me.cmbTrackAttributeName.Text = .TrackToAttributeValue

                Me.chkPassword_Acs.Checked = .Password
                Me.rdoPasswordFromTrack_Acs.Checked = .PasswordToSame
                Me.rdoPasswordTextBox_Acs.Checked = .PasswordToText
                Me.txtPassWord.Text = .PasswordToTextValue

            Else

                ' Edit is set True on every write-back, whatever the values are.
                .Edit = True
                .Directories = Me.cmbDirectories.SelectedIndex
                .TrackToOU = Me.rdoTrackFromOU_Acs.Checked
                .TrackToAttribute = Me.rdoTrackFromAttribute_Acs.Checked
                .TrackToAttributeValue = Me.cmbTrackAttributeName.Text

                .Password = Me.chkPassword_Acs.Checked
                .PasswordToSame = Me.rdoPasswordFromTrack_Acs.Checked
                .PasswordToText = Me.rdoPasswordTextBox_Acs.Checked
                .PasswordToTextValue = Me.txtPassWord.Text

            End If

        End With

    End Sub

#End Region

#Region "コントロールイベント処理"

    Private Sub rdoTrackFrom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rdoTrackFromOU_Acs.CheckedChanged, rdoTrackFromAttribute_Acs.CheckedChanged

        ' Each radio in the pair raises CheckedChanged when it is checked or unchecked, so the
        ' combo's state always follows the attribute option.
        cmbTrackAttributeName.Enabled = rdoTrackFromAttribute_Acs.Checked

    End Sub

    ''' <summary>
    ''' Handles the checkbox and both password radios, so the enabled state is recomputed whichever
    ''' of them changes; the text box and its label are enabled only when the password option is on
    ''' and the from-track radio is not checked.
    ''' </summary>
    Private Sub chkPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles chkPassword_Acs.CheckedChanged, rdoPasswordFromTrack_Acs.CheckedChanged, rdoPasswordTextBox_Acs.CheckedChanged

        If chkPassword_Acs.Checked Then

            rdoPasswordFromTrack_Acs.Enabled = True
            rdoPasswordTextBox_Acs.Enabled = True
            txtPassWord.Enabled = Not rdoPasswordFromTrack_Acs.Checked
            lblPasswordTextBox.Enabled = Not rdoPasswordFromTrack_Acs.Checked

        Else

            rdoPasswordFromTrack_Acs.Enabled = False
            rdoPasswordTextBox_Acs.Enabled = False
            txtPassWord.Enabled = False
            lblPasswordTextBox.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Runs the server settings controller with this form as owner and the common message title,
    ''' help path and registry location, then reloads the directory list so that servers added or
    ''' removed there appear.
    ''' </summary>
    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnSetting_AcsD.Click

        Dim objLDAPImportServerSettingController As CLDAPImportServerSettingController

        With myLDAPImportData.Request.CommonSetting

            objLDAPImportServerSettingController = New CLDAPImportServerSettingController( _
                                                   Me, .MessageBoxTitle, .HelpPath, .RegistryHKEYPlace, .RegistryPath, True)

            objLDAPImportServerSettingController.Execute()

        End With

        'Directories再取得
        setDirectories()

    End Sub

    Private Sub setDirectories()

        With myLDAPImportData
            Dim enmRegistryHKEYPlace As bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace

            ' Maps the import library's registry-hive enum to the search library's enum. Only
            ' CURRENT_USER and LOCAL_MACHINE are mapped; any other value leaves the local at its
            ' default.
            Select Case .Request.CommonSetting.RegistryHKEYPlace
                Case ERegistryHKEYPlace.CURRENT_USER
                    enmRegistryHKEYPlace = bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace.CURRENT_USER
                Case ERegistryHKEYPlace.LOCAL_MACHINE
                    enmRegistryHKEYPlace = bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace.LOCAL_MACHINE
            End Select

            myProviderDataController = Nothing
            myProviderDataController = New bt.psa.v2.Library.LDAPSearchLib.CProviderDataController( _
                                            enmRegistryHKEYPlace, _
                                            .Request.CommonSetting.RegistryPath)

            myProviderDataController.ProviderDataCollection.SetComboBox(Me.cmbDirectories)

            ' With no directories, Search stays disabled, so the search methods never index an
            ' empty provider collection.
            btnSearch_Acs.Enabled = (Me.cmbDirectories.Items.Count > 0)
        End With

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnSearch_Acs.Click

        Cursor.Current = Cursors.WaitCursor

        If chkData() = False Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The OU radio selects searchTrack; the attribute radio, or neither radio being checked,
        ' selects searchUser.
        If Me.rdoTrackFromOU_Acs.Checked = True Then searchTrack() Else searchUser()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Checks the password text only when the password option is on and the text box is enabled,
    ''' which is when the text option is chosen. chkString runs before chkPassword, and the first
    ''' failure shows its message and returns False.
    ''' </summary>
    Private Function chkData() As Boolean

        Dim enmChkErrorCode As FFixed.EChkErrorCode

        If Me.chkPassword_Acs.Checked Then
            If Me.txtPassWord.Enabled Then
                If Not CheckUtl.chkString(Me.txtPassWord.Text, False, txtPassWord.MaxLength, True, False, False, enmChkErrorCode) Then
                    chkDataError(Me.txtPassWord, enmChkErrorCode)
                    Return False
                End If
                If Not CheckUtl.chkPassword(Me.txtPassWord.Text, enmChkErrorCode) Then
                    chkDataError(Me.txtPassWord, enmChkErrorCode)
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    Private Sub chkDataError(ByVal objControl As System.Windows.Forms.Control, _
                            ByVal enmChkErrorCode As FFixed.EChkErrorCode)

        ' Focus moves to the failing control before the warning. Codes not listed below show no
        ' message, but chkData still returns False.
        objControl.Focus()

        Select Case enmChkErrorCode
            Case FFixed.EChkErrorCode.NECESSARY
                MessageUtl.Warning(Me, myGetResource(8))

            Case FFixed.EChkErrorCode.MAX_LENGTH
                MessageUtl.Warning(Me, myGetResource(9))

            Case FFixed.EChkErrorCode.ALPHABET_OR_NUM, FFixed.EChkErrorCode.ASCII
                MessageUtl.Warning(Me, myGetResource(10))

            Case FFixed.EChkErrorCode.YEN_ZERO
                MessageUtl.Warning(Me, myGetResource(11))

            Case FFixed.EChkErrorCode.PROHIBITION
                ' This warning gets a fixed line of characters appended after a blank line.
                MessageUtl.Warning(Me, myGetResource(12) & vbNewLine & vbNewLine & "<SPC> "" +")

        End Select

    End Sub

    Private Sub searchTrack()

        ' OU mode: the filter uses the OU attribute with an empty value in SPACE_DATA mode, OU is
        ' the only attribute requested, and Search_Track fills ImportArrayData from the directory
        ' selected in the combo.
        With New bt.psa.v2.Library.LDAPSearchLib.CLDAPSearcher

            Dim objProviderDataInfo As bt.psa.v2.Library.LDAPSearchLib.Data.Info.CProviderDataInfo
            Dim strFilter As String = ""
            strFilter &= .GetItemFilter( _
                           bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.Attributes.OU, "", _
                           bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.SEARCH_FILTER_MODE.SPACE_DATA, False)
            With .SearchItemDataCollection
                .AddItemName(bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.Attributes.OU)
            End With

            objProviderDataInfo = myProviderDataController.ProviderDataCollection.Item(Me.cmbDirectories.SelectedIndex).Copy

            Dim enmSearchStatus As bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus
            enmSearchStatus = .Search_Track( _
                myProviderDataController.ProviderDataCollection.Item(Me.cmbDirectories.SelectedIndex), _
                strFilter, _
                myLDAPImportData.SettingData.SearchTrack.ImportArrayData)

            ' NONE is the success status; only then are duplicates removed and the dialog closed
            ' with Yes. A failure in cutDuplicat shows the same message as an unknown status.
            Select Case enmSearchStatus
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.NONE
                    If cutDuplicat() Then
                        setGUIData(False)
                        Me.DialogResult = Windows.Forms.DialogResult.Yes
                        Exit Sub
                    Else
                        MessageUtl.Warning(Me, myGetResource(6))
                    End If
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrConnection
                    MessageUtl.Warning(Me, myGetResource(3))
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrToManyHits
                    MessageUtl.Warning(Me, myGetResource(4))
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrToManyItemSelect
                    MessageUtl.Warning(Me, myGetResource(5))
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrZeroHits
                    MessageUtl.Warning(Me, myGetResource(7))
                Case Else
                    MessageUtl.Warning(Me, myGetResource(6))
            End Select

        End With

        ' On every failure path DialogResult is reset to None, so the modal dialog stays open and
        ' the user can retry.
        Me.DialogResult = Windows.Forms.DialogResult.None

    End Sub

    Private Sub searchUser()

        ' Attribute mode: the text of cmbTrackAttributeName is used both in the filter and as the
        ' only requested attribute.
        With New bt.psa.v2.Library.LDAPSearchLib.CLDAPSearcher

            Dim objProviderDataInfo As bt.psa.v2.Library.LDAPSearchLib.Data.Info.CProviderDataInfo
            Dim strFilter As String = ""
            strFilter &= .GetItemFilter( _
                           Me.cmbTrackAttributeName.Text, "", _
                           bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.SEARCH_FILTER_MODE.SPACE_DATA, False)
            With .SearchItemDataCollection
                .AddItemName(Me.cmbTrackAttributeName.Text)
            End With

            objProviderDataInfo = myProviderDataController.ProviderDataCollection.Item(Me.cmbDirectories.SelectedIndex).Copy
            ' The hit limit is raised to 9999 on the object returned by Copy, and that object is
            ' the one passed to Search_AbbrUser.
            objProviderDataInfo.MaxHitNumber = 9999

            Dim enmSearchStatus As bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus
            enmSearchStatus = .Search_AbbrUser( _
                objProviderDataInfo, _
                strFilter, 0, _
                myLDAPImportData.SettingData.SearchTrack.ImportArrayData, Nothing)

            Select Case enmSearchStatus
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.NONE
                    If cutDuplicat() Then
                        setGUIData(False)
                        Me.DialogResult = Windows.Forms.DialogResult.Yes
                        Exit Sub
                    Else
                        MessageUtl.Warning(Me, myGetResource(6))
                    End If
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrConnection
                    MessageUtl.Warning(Me, myGetResource(3))
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrToManyHits
                    MessageUtl.Warning(Me, myGetResource(4))
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrToManyItemSelect
                    MessageUtl.Warning(Me, myGetResource(5))
                Case bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ESearchStatus.ErrZeroHits
                    MessageUtl.Warning(Me, myGetResource(7))
                Case Else
                    MessageUtl.Warning(Me, myGetResource(6))
            End Select

        End With

        Me.DialogResult = Windows.Forms.DialogResult.None

    End Sub

    ''' <summary>
    ''' ImportArrayData is laid out as (attribute, row). Each row is joined into one string with
    ''' ChrW(1) between fields, the strings are sorted, adjacent equal strings are dropped, and the
    ''' survivors are split back into a new array. Example with one attribute and rows A, B, A: the
    ''' joined strings sort to A, A, B, A and B are kept, and the result has 2 rows in sorted order,
    ''' so the original row order is lost. Any exception returns False and leaves ImportArrayData
    ''' unchanged.
    ''' </summary>
    Private Function cutDuplicat() As Boolean

        Try
            With myLDAPImportData.SettingData.SearchTrack

                Dim intIndex1, intIndex2, intIndex As Integer

                Dim strPrevData As String
                Dim strData() As String
                Dim strArry(,) As String
                Dim strSplitData() As String

                ReDim strData(.ImportArrayData.GetUpperBound(1))
                ReDim strArry(.ImportArrayData.GetUpperBound(0), 0)
                strPrevData = ""

                For intIndex1 = 0 To .ImportArrayData.GetUpperBound(1)

                    strData(intIndex1) = .ImportArrayData(0, intIndex1)

                    For intIndex2 = 1 To .ImportArrayData.GetUpperBound(0)
                        If intIndex2 = .ImportArrayData.GetUpperBound(0) Then
                            strData(intIndex1) &= ChrW(1)
                        Else
                            strData(intIndex1) &= ChrW(1) & .ImportArrayData(intIndex2, intIndex1)
                        End If
                    Next

                Next intIndex1

                System.Array.Sort(strData)

                For intIndex1 = 0 To .ImportArrayData.GetUpperBound(1)

                    ' strPrevData starts as the empty string, so a row whose joined string is
                    ' empty is treated as a duplicate and skipped.
                    If strPrevData <> strData(intIndex1) Then

                        strPrevData = strData(intIndex1)

                        strSplitData = strData(intIndex1).Split(ChrW(1))

                        For intIndex = 0 To strSplitData.GetUpperBound(0)
                            ' Writes into the last column, which is always the spare column added
                            ' by the previous ReDim.
                            strArry(intIndex, strArry.GetUpperBound(1)) = strSplitData(intIndex)
                        Next

                        ' After each kept row one empty column is appended, so there is always
                        ' space for the next one. ReDim Preserve can only grow the last dimension,
                        ' which is why rows are the second index.
                        ReDim Preserve strArry(.ImportArrayData.GetUpperBound(0), strArry.GetUpperBound(1) + 1)

                    End If

                Next

                ' Removes the trailing spare column. With 2 kept rows the upper bound has reached
                ' 2 and is trimmed to 1.
                ReDim Preserve strArry(.ImportArrayData.GetUpperBound(0), strArry.GetUpperBound(1) - 1)

                .ImportArrayData = strArry
                Return True

            End With
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        Cursor.Current = Cursors.WaitCursor

        ' Back discards the search settings by replacing SearchTrack with a new instance, and
        ' stores the form position for the next screen.
        myLDAPImportData.SettingData.SearchTrack = Nothing
        myLDAPImportData.SettingData.SearchTrack = New Data.Info.Parameter.CSearchTrack

        myLDAPImportData.AppSetting.Point = Me.Location

        ' No is one of the two results that the Closing handler lets through without asking.
        Me.DialogResult = Windows.Forms.DialogResult.No

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub FSearchTrack_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing

        ' Confirmation is asked only when the result is neither Yes nor No, for example from
        ' Cancel or the title-bar close. If the user declines, the close is cancelled and the form
        ' is reactivated.
        If Me.DialogResult <> Windows.Forms.DialogResult.Yes And Me.DialogResult <> Windows.Forms.DialogResult.No Then
            If MessageUtl.Question(Me, myGetResource(1)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' On Alt+F4, a Yes answer sets the result to Cancel; a No answer marks the key as handled.
    ''' </summary>
    Private Sub FSearchTrack_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles MyBase.KeyDown

        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then

            If MessageUtl.Question(Me, myGetResource(1)) = Windows.Forms.DialogResult.Yes Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Handled = True
            End If

            Me.Activate()
        End If

    End Sub

    ''' <summary>
    ''' Attached with AddHandler in the first Activated event rather than with Handles, so it is not
    ''' active while updateDisplay_Track and setGUIData fill the combo.
    ''' </summary>
    Private Sub cmbTrackAttributeName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.cmbTrackAttributeName.SelectAll()

    End Sub

    Private Sub txtPassWord_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtPassWord.GotFocus

        Me.txtPassWord.SelectAll()

    End Sub

    ''' <summary>
    ''' Only the department attribute is offered. Selecting index 0 puts it in the combo text until
    ''' setGUIData replaces it with the saved value.
    ''' </summary>
    Private Sub updateDisplay_Track(ByVal objComboBox As System.Windows.Forms.ComboBox)

        With objComboBox
            .Items.Clear()
            .Items.Add(bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.Attributes.DEPARTMENT)
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub FSearchTrack_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Activated

        If Not myActivate Then
            mySetting()

            AddHandler cmbTrackAttributeName.SelectedIndexChanged, AddressOf cmbTrackAttributeName_SelectedIndexChanged

            myActivate = True
        End If

    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        ' Uses the help file path set in myInit and whatever keyword HelpProvider1 holds for this
        ' form.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))

    End Sub

#End Region

End Class
End Namespace
