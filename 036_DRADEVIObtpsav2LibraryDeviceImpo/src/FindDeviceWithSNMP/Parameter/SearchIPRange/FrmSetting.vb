' Edits the list of IPv4 address ranges and the SNMP community name used for a device search, and
' saves them to a settings file. On load it fills the form from that file, or falls back to the
' default community "public" and a start address built from the local host's first address. Add
' and Delete change the range list; each change sets the shared myEdit flag and refreshes the
' button states. OK writes the list and community name to the file, asking first if anything
' changed; Cancel passes the same flag to the discard prompt.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.Popup
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data.Info
Imports System.Net

Namespace FindDeviceWithSNMP.Parameter.SearchIPRange
Public Class FrmSetting

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' メンバ変数
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private myHelpPath As String '[V01.01.01.01]
    ''' <summary>
    ''' Unsaved-change flag. It is set by adding or deleting a range, or by a community name that
    ''' differs from the saved file. OK reads it to decide whether to ask before saving, and Cancel
    ''' reads it for the discard prompt.
    ''' </summary>
    Private myEdit As Boolean = False
    ''' <summary>
    ''' Settings file path, used both to load the saved values and to write the new ones.
    ''' </summary>
    Private myTargetIP_Path As String
    Private myMessage As DispMsgBox
    Private myMessageBoxTitle As String

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Public Sub New()
    ' 機能       :Class コンストラクタ 
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New(ByVal _TargetID_Path As String, ByVal _MessageBoxTitle As String, ByVal _HelpPath As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myTargetIP_Path = _TargetID_Path
        ' These values must be stored before myInit runs, because myInit builds the message box
        ' from the title and sets up help from the help path.
        myMessageBoxTitle = _MessageBoxTitle
        myHelpPath = _HelpPath

        ' The message box object is created here, so every handler that shows a message depends on
        ' this call having run in the constructor.
        myInit()
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     : Private Sub myInit()
    ' 機能       : 初期化処理
    ' 返り値     : なし
    ' 機能説明   : なし 
    ' 備考       : なし 
    ' 特記事項   : なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub myInit()

        'メッセージ設定
        myMessage = New DispMsgBox(myMessageBoxTitle)
        ' Applies the shared dialog layout to the form, with OK and Cancel as its buttons and the
        ' stored help path attached to HelpProvider1.
        FormInit.SetFormStyle(Me, FormInit.FormSizeType.Size_480_360, btnOK, btnCancel, HelpProvider1, myHelpPath, ToolTip1, False, False)
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Shared Function IsWithSign(ByVal strData As String) As Boolean
    ' 機能       :数値をチェックする（プラス、マイナス付きは検出エラー）
    ' 返り値     :True(エラー),False  
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Shared Function IsWithSign(ByVal strData As String) As Boolean
        ' Returns True, meaning reject, unless the text parses as an Integer and prints back
        ' exactly the same way. So "+5" (prints "5"), "007" (prints "7") and " 5" are rejected,
        ' while "-1" passes and is left to the 0 to 255 range check that follows.
        Dim intValue As Integer
        If Integer.TryParse(strData, intValue) AndAlso intValue.ToString = strData Then
            Return False
        Else
            Return True
        End If
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    ' 機能       :開始IPアドレスと終了IPアドレスにて、リストボックスにアイテムを追加する
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Checks run in a fixed order: the list limit, the start address, the end octet, start not
        ' above end, and duplicates. Each failure focuses the bad control, shows a message and
        ' leaves the list unchanged.
        Dim intCount As Integer
        Dim strTmp As String
        Dim strItem() As String

        ' Allows at most 1000 ranges, the same limit at which ctlButtonEnabled disables the Add
        ' button.
        If lstIPAddress.Items.Count > 999 Then
            lstIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Limit_Entry", MessageBoxButtons.OK)
            Exit Sub
        End If

        '開始IP 入力チェック 01.07.00.00
        '----------------------------------------------------------
        strItem = txtStartIPAddress.Text.Split(CChar("."))
        ' Splitting on "." must give exactly four parts. A comma is rejected outright because
        ' IsNumeric can accept a comma-grouped number such as "1,000".
        If strItem.GetUpperBound(0) <> 3 Or txtStartIPAddress.Text.IndexOf(",") > -1 Then
            txtStartIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Format", MessageBoxButtons.OK)
            Exit Sub
        End If
        '----------------------------------------------------------

        '[V01.05.00.00] 追加開始 --------------------------------
        If Not (IsNumeric(strItem(0))) _
            Or Not (IsNumeric(strItem(1))) _
            Or Not (IsNumeric(strItem(2))) _
            Or Not (IsNumeric(strItem(3))) Then

            txtStartIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Format", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' IsNumeric has already passed, but this rejects text that Integer parsing would reformat,
        ' so only plain decimal octets reach the CInt calls below.
        If IsWithSign(strItem(0)) _
                Or IsWithSign(strItem(1)) _
                Or IsWithSign(strItem(2)) _
                Or IsWithSign(strItem(3)) Then
            txtStartIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Format", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' This is the only check that rejects negative octets, since a value like "-1" passes both
        ' earlier checks. With Or, every CInt runs, which is safe here because all four parts are
        ' known to parse.
        If CInt(strItem(0)) < 0 _
            Or CInt(strItem(0)) > 255 _
            Or CInt(strItem(1)) < 0 _
            Or CInt(strItem(1)) > 255 _
            Or CInt(strItem(2)) < 0 _
            Or CInt(strItem(2)) > 255 _
            Or CInt(strItem(3)) < 0 _
            Or CInt(strItem(3)) > 255 Then
            txtStartIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Format", MessageBoxButtons.OK)
            Exit Sub
        End If
        '[V01.05.00.00] 追加終了 --------------------------------
        If txtEndIPAddress.Text.IndexOf(",") > -1 _
            Or Not IsNumeric(txtEndIPAddress.Text) Then
            ' The end field holds only the last octet of the range, not a full address.
            txtEndIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Format", MessageBoxButtons.OK)
            Exit Sub
        End If

        If IsWithSign(txtEndIPAddress.Text) Then
            txtEndIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Format", MessageBoxButtons.OK)
            Exit Sub
        End If

        If CInt(txtEndIPAddress.Text) < 0 _
            Or CInt(txtEndIPAddress.Text) > 255 Then
            txtEndIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Format", MessageBoxButtons.OK)
            Exit Sub
        End If

        If CInt(strItem(3)) > CInt(txtEndIPAddress.Text) Then
            txtEndIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_IP_Range", MessageBoxButtons.OK)
            Exit Sub
        End If

        strTmp = txtStartIPAddress.Text & " - " & lblEndIPAddress.Text & "." & txtEndIPAddress.Text
        ' Duplicates are found by exact text match, so an entry that differs only in spacing would
        ' not count as a duplicate.
        For intCount = 0 To lstIPAddress.Items.Count - 1 Step 1
            If CStr(lstIPAddress.Items(intCount)) = strTmp Then
                lstIPAddress.Focus()
                lstIPAddress.SelectedIndex = intCount
                myMessage.ShowMsgWithProduct("Message_Error_Duplicate", MessageBoxButtons.OK)
                Exit Sub
            End If
        Next

        ' The flag is set only once every check has passed, so a rejected entry does not count as
        ' an unsaved change.
        myEdit = True
        lstIPAddress.Items.Add(strTmp)
        lstIPAddress.SelectedIndex = lstIPAddress.Items.Count - 1
        Call ctlButtonEnabled()
    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
    ' 機能       :ListBoxにてSelectされているアイテムを削除する
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A selection is required. With an empty list the Delete button is already disabled by
        ' ctlButtonEnabled.
        If lstIPAddress.SelectedIndex < 0 Then
            lstIPAddress.Focus()
            myMessage.ShowMsgWithProduct("Message_Error_No_Select", MessageBoxButtons.OK)
            Exit Sub
        End If

        myEdit = True
        ' The selection is moved before the item is removed, so that a neighbour stays selected.
        ' For a middle item at index 2, index 3 is selected, index 2 is removed, and the old index
        ' 3 moves down to become the selected index 2.
        If lstIPAddress.SelectedIndex < lstIPAddress.Items.Count - 1 Then
            lstIPAddress.SelectedIndex = lstIPAddress.SelectedIndex + 1
            lstIPAddress.Items.RemoveAt(lstIPAddress.SelectedIndex - 1)
        ElseIf lstIPAddress.Items.Count - 1 > 0 Then
            lstIPAddress.SelectedIndex = lstIPAddress.SelectedIndex - 1
            lstIPAddress.Items.RemoveAt(lstIPAddress.SelectedIndex + 1)
        Else
            ' Only one item was left; after removing it nothing is selected, and the following
            ' refresh disables Delete.
            lstIPAddress.Items.RemoveAt(lstIPAddress.SelectedIndex)
        End If
        Call ctlButtonEnabled()
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' 機能       :画面情報をファイルに出力する
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '[V01.05.00.00] 追加開始 ------------------------------------ 
        If txtCommunityName.Text = "" Then
            ' An empty community name is replaced with "public" before validation, the same
            ' default the Load handler uses when no settings file exists.
            txtCommunityName.Text = "public"
        End If

        ' The name is rejected if it contains any character outside 7-bit ASCII; the dialog stays
        ' open with focus on the field.
        If Not IsAscii(txtCommunityName.Text) Then
            myMessage.ShowErrorMsg("Message_Error_Not_Ascii", "")
            txtCommunityName.Focus()
            Exit Sub
        End If
        '[V01.05.00.00] 追加終了 ------------------------------------ 

        Call CheckChangeCommunityName(txtCommunityName.Text)

        'データエラー チェック
        If myEdit Then
            ' Asks only when something changed. Answering No returns without saving and leaves the
            ' dialog open; with no changes the file is still rewritten, without asking.
            Select Case myMessage.ShowConfirmMsg("Message_Save", MessageBoxButtons.YesNo, "")
                Case System.Windows.Forms.DialogResult.No
                    Exit Sub
            End Select
        End If

        '入力情報をファイルへ出力
        CSearchIPRange.WriteFile(GetGUI, myTargetIP_Path)
        ' The file has already been written, so setting the result here closes the modal form as
        ' accepted.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
    '[V01.05.00.00] 追加開始 ----------------------------------------------------------- 
    Public Shared Function IsAscii(ByVal strCheckValue As String) As Boolean

        ' Works on the UTF-8 bytes. Every non-ASCII character encodes to bytes of 128 or more, so
        ' a single byte above 127 proves the text is not ASCII; for example "é" becomes two such
        ' bytes. An empty string gives no bytes and returns True.
        Dim result As Boolean = True
        Dim strArray As Byte()
        Dim i As Integer

        strArray = System.Text.Encoding.UTF8.GetBytes(strCheckValue)
        For i = 0 To UBound(strArray)
            If strArray(i) < 0 Or strArray(i) > 127 Then
                result = False
                Exit For
            End If
        Next

        Erase strArray
        Return result

    End Function
    '[V01.05.00.00] 追加終了 ----------------------------------------------------------- 

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Function GetGUI() As CSearchIPInfo
    ' 機能       :GUI上の設定値を取得し保存する。
    ' 返り値     :CSearchIPInfo  :検索IPアドレス範囲
    ' 機能説明   :GUI上の設定値を取得し保存する。
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Function GetGUI() As CSearchIPInfo
        ' Copies the form into a new settings object: the community name, plus one range entry per
        ' list item in list order, each holding the display text built in btnAdd_Click.
        Dim loopCounter As Integer

        Dim mySearchIP As New CSearchIPInfo()
        mySearchIP.CommunityName = txtCommunityName.Text

        ' An empty list leaves the range collection as CSearchIPInfo creates it.
        If lstIPAddress.Items.Count > 0 Then

            Dim objIpRangeInfo As CIpRangeInfo

            For loopCounter = 0 To lstIPAddress.Items.Count - 1 Step 1

                objIpRangeInfo = New CIpRangeInfo()
                objIpRangeInfo.IpRange = CType(lstIPAddress.Items(loopCounter), String)

                mySearchIP.IpRangeCollection.Add(objIpRangeInfo)

            Next

        End If

        Return mySearchIP
    End Function
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub CheckChangeCommunityName(ByVal strInputCommunityName As String)
    ' 機能       :SNMP コミュニティ名が変更されているかを判断する
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :Codeにより強制書き込みした場合にも[Cancel]を表示するために判断し、それに応じた処理を行う
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub CheckChangeCommunityName(ByVal strInputCommunityName As String)

        ' 前回変更されていない場合に、検証する
        If Not myEdit Then

            ' 前回のファイルを読み込む
            Dim objPastSearchIP As CSearchIPInfo = CSearchIPRange.LoadFile(myTargetIP_Path)

            '前回のコミュニティー名と異なれば、変更フラグを立てる
            If objPastSearchIP Is Nothing OrElse (strInputCommunityName <> objPastSearchIP.CommunityName) Then
                ' A missing or unreadable file (LoadFile returning Nothing) also counts as a
                ' change, so saving a new configuration always asks first. An edit flag that is
                ' already set is never cleared here.
                myEdit = True
            End If
        End If

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' 機能       :このダイアログを閉じる
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The prompt's result becomes the dialog result, so the prompt decides whether the form
        ' closes; myEdit tells it whether there are unsaved changes.
        Me.DialogResult = myMessage.ShowCancelButtonMsg("Message_Drop", myEdit)
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub FSNMPSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' 機能       :ロード処理
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub FSNMPSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs when the form is shown. It first suggests a default range from the local machine's
        ' address, then overwrites the community name and the list from the saved file if one
        ' exists.
        Dim intCount As Integer
        Dim hostItem As String = Dns.GetHostName
        ' Only the first address of the host is used. If it is not IPv4, splitting it on "." does
        ' not give four parts and the start field stays empty.
        Dim ipAddressItem As IPAddress = Dns.GetHostEntry(hostItem).AddressList(0)
        Dim strIP As String
        Dim strItem() As String

        strIP = ipAddressItem.ToString
        strItem = strIP.Split(CChar("."))
        If strItem.GetUpperBound(0) = 3 Then
            txtStartIPAddress.Text = strItem(0) & "." & strItem(1) & "." & strItem(2) & ".1"
        End If
        txtEndIPAddress.Text = "255"

        Dim SearchIPInfo As CSearchIPInfo

        ' ファイルを読み込む
        SearchIPInfo = CSearchIPRange.LoadFile(myTargetIP_Path)

        ' Nothing from LoadFile means there are no saved settings, so the defaults are used and
        ' myEdit stays False until the user saves or edits.
        If (SearchIPInfo Is Nothing) Then
            ' 結果がNothingならば、Emptyであることを示す。
            ' デフォルトコミュニティ名をセットする。
            txtCommunityName.Text = "public"

            ' いつでも設定できるように検索IPリストは空にしておく
            lstIPAddress.Items.Clear()

        Else

            ' 保存されていた全情報を取得する
            With (SearchIPInfo)

                ' コミュニティ名部分の設定
                txtCommunityName.Text = .CommunityName

                With (.IpRangeCollection)

                    If .Count > 0 Then

                        For intCount = 0 To .Count - 1 Step 1

                            ' Empty saved ranges are skipped, so they are dropped the next time
                            ' the file is written.
                            If Not .Item(intCount).IpRange = "" Then
                                lstIPAddress.Items.Add(.Item(intCount).IpRange)
                            End If
                        Next
                        ' Selecting the first item gives Delete a target right away.
                        If lstIPAddress.Items.Count > 0 Then lstIPAddress.SelectedIndex = 0

                    End If

                End With

            End With

        End If

        ' Sets the Add and Delete buttons to match the list loaded above.
        Call ctlButtonEnabled()
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub txtStartIPAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartIPAddress.TextChanged
    ' 機能       :開始IPアドレスが入力された時、入力されたアドレスの親アドレスをラベルにセットする
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :入力チェックはここでは行わない 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub txtStartIPAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartIPAddress.TextChanged
        Dim strItem() As String
        If txtStartIPAddress.Text = "" Then
            lblEndIPAddress.Text = ""
        Else
            strItem = txtStartIPAddress.Text.Split(CChar("."))
            If UBound(strItem) = 0 Then
                lblEndIPAddress.Text = strItem(0)
            End If
            If UBound(strItem) = 1 Then
                lblEndIPAddress.Text = strItem(0) & "." & strItem(1)
            End If
            If UBound(strItem) >= 2 Then
                lblEndIPAddress.Text = strItem(0) & "." & strItem(1) & "." & strItem(2)
            End If
        End If
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub ctlButtonEnabled()
    ' 機能       :追加ボタン・削除ボタンのEnabledを設定
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ctlButtonEnabled()
        ' Called after every change to the list. Delete needs at least one item, and Add is
        ' disabled at 1000 items, matching the limit checked at the start of btnAdd_Click.
        If lstIPAddress.Items.Count < 1 Then
            btnDelete.Enabled = False
        Else
            btnDelete.Enabled = True
        End If

        If lstIPAddress.Items.Count > 999 Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub txtCommunityName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommunityName.GotFocus
    ' 機能       :入力+BOX入力後の全選択設定
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub txtCommunityName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommunityName.GotFocus
        ' All three GotFocus handlers hand their text box to the same shared FormInit helper.
        FormInit.TextBox_CellSelect(txtCommunityName)
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub txtEndIPAddress_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndIPAddress.GotFocus
    ' 機能       :入力+BOX入力後の全選択設定
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub txtEndIPAddress_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndIPAddress.GotFocus
        FormInit.TextBox_CellSelect(txtEndIPAddress)
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub txtStartIPAddress_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartIPAddress.GotFocus
    ' 機能       :入力+BOX入力後の全選択設定
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub txtStartIPAddress_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartIPAddress.GotFocus
        FormInit.TextBox_CellSelect(txtStartIPAddress)
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
    ' 機能       :ヘルプ表示
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Shows help through HelpProvider1, using the help path that myInit set up.
        FormInit.DoShowHelp(Me, HelpProvider1)
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' 関数名     :Private Sub FSNMPSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    ' 機能       :ALT+F4 でキャンセルとして画面を閉じる。
    ' 返り値     :なし
    ' 機能説明   :なし 
    ' 備考       :なし 
    ' 特記事項   :なし 
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub FSNMPSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 closes the form as cancelled by setting the result directly, without going
        ' through the Message_Drop prompt in btnCancel_Click, so unsaved edits are dropped without
        ' asking.
        If e.Alt Then
            If e.KeyCode = Keys.F4 Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Exit Sub
            End If
        End If
        Exit Sub
    End Sub

End Class

End Namespace
