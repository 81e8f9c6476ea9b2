' Shows a dialog that lists address-book entries whose EditFlag is 4 and lets the user pick one,
' whose number the caller then reads from ChangeNo. The constructor stores the entry list, the
' device data and the entry being edited, then calls myInit, which styles the form and fills the
' list through initList and dispListView. Each row's tag is a position in myAbbrList, and
' btnOK_Click turns it back into an entry through GetAbbr. Before closing with OK, the dialog
' checks whether the edited entry is referenced by group entries, program keys, TSI settings or
' fax forwarding, and asks for confirmation if it is.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace GUI.Common
Public Class FAbbrNoChange 

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Every field is assigned before myInit runs, because myInit and the list code read
    ''' myParameterInfo, myAbbrList and myIsVLANCall; leaving out _IsVLANCall selects the main
    ''' device data and a tag offset of 1.
    ''' </summary>
    Public Sub New(ByVal _AbbrList As Device.Address.CAbbrCollection, ByVal editAbbr As Device.Address.CAbbr, ByVal _DeviceInfo As CDevice, _
                ByVal _ParameterInfo As CParameterInfo, ByVal helpKeyWord As String, Optional ByVal _IsVLANCall As Boolean = False)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.HelpProvider1.SetHelpKeyword(Me, helpKeyWord)

        Me.myParameterInfo = _ParameterInfo

        ' The list, device and edited entry are stored as the results of their Copy methods, while
        ' _ParameterInfo is kept as the reference that was passed in.
        Me.myAbbrList = _AbbrList.Copy

        Me.myDeviceInfo = _DeviceInfo.Copy()

        Me.myEditAbbr = editAbbr.Copy

        Me.myIsVLANCall = _IsVLANCall

        Me.myInit()

    End Sub

#End Region

    'メンバー定義
    Private myParameterInfo As CParameterInfo   'パラメータ情報 
    Private myAbbrList As Device.Address.CAbbrCollection '宛先設定一覧
    ''' <summary>
    ''' Stays empty until btnOK_Click gets a valid selection.
    ''' </summary>
    Private myChangeNo As String = ""

    ' エラーメッセージ表示用
    Private myMessageBox As CMessageBox

    '選択名宛先
    Private myEditAbbr As Device.Address.CAbbr

    'デバイス情報
    Private myDeviceInfo As CDevice

    'VLAN情報呼出し判定
    Private myIsVLANCall As Boolean
    '================================================
    '　処理概要　:初期表示処理を記述します
    '--INPUT------------------------------------------
    '　無し
    '--OUTPUT-----------------------------------------
    '　無し
    '================================================
    Private Sub myInit()

        'エラーメッセージクラスを初期化
        Me.myMessageBox = New CMessageBox(Me.myParameterInfo.MessageBoxTitle)

        'フォームの色設定
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, Me.btnOK, Me.btnCancel, Nothing, Me.ToolTip1, _
             Me.HelpProvider1, Me.myParameterInfo.HelpFolderPath, True, False, True)

        'listviewの設定
        Me.initList()
        ' initList has to run first, so that the columns exist before dispListView adds a subitem
        ' for each one.
        Me.dispListView()

    End Sub

    '========================================================
    '　処理概要　:リストビュー初期設定
    '--INPUT------------------------------------------
    '--OUTPUT-----------------------------------------
    '========================================================
    Private Sub initList()
        'ListViewスタイルセット
        CFormUtility.SetListViewStyle(Me.lstAbbrNo, Nothing, Me.ctlIconList.Items, False)

        ''Columnを生成
        Utility.CAbbr.ResetListColumns(Me.myParameterInfo.AbbrListColumn, Me.lstAbbrNo)

    End Sub

    '================================================
    '　処理概要　:リストビュー表示
    '--INPUT------------------------------------------
    '
    '--OUTPUT-----------------------------------------
    '　無し
    '================================================
    Private Sub dispListView()

        '待機カーソルの表示
        Me.Cursor = Cursors.WaitCursor

        ' Any exception raised while filling the list is caught and dropped, and the Finally block
        ' restores the cursor in every case.
        Try
            With Me.lstAbbrNo
                .BeginUpdate()     '再描画を一時中止 

                .Items.Clear()
                ' Clearing the sorter means no comparer reorders the rows, so they appear in
                ' myAbbrList order.
                .ListViewItemSorter = Nothing

                Dim Abbr As Device.Address.CAbbr
                For Each Abbr In Me.myAbbrList
                    ' Only entries with EditFlag 4 are shown and all others are skipped; the tag
                    ' is computed from AbbrNo, not from the loop position, so the skipped entries
                    ' do not shift it.
                    If Abbr.EditFlag = 4 Then

                        Dim itemLstView As ListViewItem
                        Dim i As Integer

                        '最上位行
                        itemLstView = .Items.Add(Me.GetItemData(Abbr, 0), Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(Abbr))

                        '2行目以降
                        For i = 1 To (Me.myParameterInfo.AbbrListColumn.Count - 1)
                            ' The first column is always filled with item number 0, whatever its
                            ' visibility, and the later columns add a subitem only when visible.
                            ' With five columns and column 2 hidden, a row gets subitems for
                            ' columns 1, 3 and 4, which is three in all.
                            If Me.myParameterInfo.AbbrListColumn.Item(i).ColumnVisible Then
                                itemLstView.SubItems.Add(Me.GetItemData(Abbr, Me.myParameterInfo.AbbrListColumn.Item(i).ItemNo))
                            End If
                        Next

                        ' The tag holds the list position, not the number: AbbrNo "5" gives tag 4,
                        ' and OK later reads myAbbrList.Item(4). The second network's list starts at
                        ' 2001, as its page counts (AbbrNo "2005" gives tag 4).
                        itemLstView.Tag = CInt(Abbr.AbbrNo) - If(Me.myIsVLANCall, 2001, 1)

                        itemLstView = Nothing

                    End If
                Next

                .EndUpdate() '再描画を再開 

                ' Nothing is selected right after Clear, so a non-empty list always starts with
                ' its first row selected and OK works without a click.
                If (.Items.Count > 0) Then
                    If (.SelectedItems.Count = 0) Then
                        .Items(0).Selected = True
                    End If
                End If

            End With

        Catch ex As Exception
            'リストビューに表示するアイテムが無ければ例外:리스트뷰에 표시하는 아이템이 없으면 예외
        Finally
            '待機カーソルを戻す
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' startIndex holds the number of selected rows. A count other than 0 or 1 matches no case
        ' and leaves the dialog open without a message.
        Dim startIndex As Integer = Me.lstAbbrNo.SelectedItems.Count
        Select Case startIndex
            Case 0
                '未選択
                Me.myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Return
            Case 1
                '正常:1件選択
                'コピーオブジェクト生成
                Dim selAbbr As Device.Address.CAbbr
                Try
                    ' A non-numeric tag or an out-of-range index throws here. The selection is then
                    ' reported as invalid and the dialog stays open.
                    selAbbr = Me.GetAbbr(Convert.ToInt32(Me.lstAbbrNo.SelectedItems(0).Tag)).Copy
                    ' ChangeNo is set before the link checks, so it still holds this number if the
                    ' user later answers No and the dialog stays open.
                    ChangeNo = selAbbr.AbbrNo
                Catch ex As Exception
                    selAbbr = Nothing
                    Me.myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                    Return
                End Try

                '紐付けチェック
                '①対象とするAbbrNOは、グループ宛先に登録されているか否か
                '②音声宛先として登録されているか否か
                '③Tsi宛先として登録されているか否か
                '④転送先として登録されているか否か

                '初期化
                Dim linkGroupFlg As Boolean = False
                Dim linkVoiceFlg As Boolean = False
                Dim linkTsiFlg As Boolean = False
                Dim linkForwardingFlg As Boolean = False

                ' The group and program-key checks read the VLAN address data when myIsVLANCall is
                ' set and the main address data otherwise; both test the number of myEditAbbr, not
                ' of the selected entry.
                If Me.myIsVLANCall Then
                    With Me.myEditAbbr
                        '①
                        linkGroupFlg = Utility.CGroupAbbr.IsFoundLinkAbbrData(Me.myDeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection, .AbbrNo)

                        '②
                        linkVoiceFlg = Utility.CProgramKey.IsFoundLinkAbbrData(Me.myDeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection, .AbbrNo, Me.myDeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection)

                        '③は後ほど

                    End With
                Else
                    With Me.myEditAbbr
                        '①
                        linkGroupFlg = Utility.CGroupAbbr.IsFoundLinkAbbrData(Me.myDeviceInfo.DeviceData.Address.GroupAbbrCollection, .AbbrNo)

                        '②
                        linkVoiceFlg = Utility.CProgramKey.IsFoundLinkAbbrData(Me.myDeviceInfo.DeviceData.Address.ProgramKeyCollection, .AbbrNo, Me.myDeviceInfo.DeviceData.Address.GroupAbbrCollection)

                        '③は後ほど

                    End With
                End If

                '③チェック
                If Me.myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") Then

                    ' The first TSI list is searched only when Tsi.Enable reads TRUE in any letter
                    ' case. A box-mode entry is matched by its box ID against BoxNo and any other
                    ' entry by AbbrNo, and the first match ends the loop.
                    Dim tsiParam As Device.AdminSetting.Permanent.Parameter.CTsiSetting

                    For Each tsiParam In Me.myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList
                        If Not myEditAbbr.IsSendModeTypeBox Then
                            If tsiParam.IsDestinationAbbr AndAlso tsiParam.AbbrNo.Equals(myEditAbbr.AbbrNo) Then
                                'リンクされる宛先有り
                                linkTsiFlg = True
                                Exit For
                            End If
                        Else
                            If tsiParam.IsDestinationBox AndAlso tsiParam.BoxNo.Equals(myEditAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                'リンクされるBOX宛先有り
                                linkTsiFlg = True
                                Exit For
                            End If
                        End If

                    Next
                End If

                '#3841 Tsiが２種類存在する場合のNo変更可否チェック
                '今後、TsiConfiguration2とTsi併存の場合の要件が明確になった場合、関連不具合を抽出し、
                'その場合の要件変更時の問題点を抽出し、迅速に対応するためにも削除は行なわない。
                If linkTsiFlg = False Then
                    ' The second TSI list is searched only if the first found no match and
                    ' TsiConfiguration2.Enable reads ON in any letter case; the matching rules are
                    ' the same.
                    If Me.myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper.Equals("ON") Then

                        Dim tsiParam As Device.AdminSetting.Permanent.Parameter.CTsiSetting

                        For Each tsiParam In Me.myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList
                            If Not myEditAbbr.IsSendModeTypeBox Then
                                If tsiParam.IsDestinationAbbr AndAlso tsiParam.AbbrNo.Equals(myEditAbbr.AbbrNo) Then
                                    'リンクされる宛先有り
                                    linkTsiFlg = True
                                    Exit For
                                End If
                            Else
                                If tsiParam.IsDestinationBox AndAlso tsiParam.BoxNo.Equals(myEditAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                    'リンクされるBOX宛先有り
                                    linkTsiFlg = True
                                    Exit For
                                End If
                            End If

                        Next
                    End If
                End If

                '④チェック
                With Me.myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
                    'リンク判定
                    If Not IsNothing(.Condition) Then

                        ' Forwarding counts as a link only when Condition is set and is not
                        ' exactly "None", Kind is "Abbr", and TargetNo equals the edited entry's
                        ' number.
                        If (Not .Condition.Equals("None")) AndAlso .Kind.Equals("Abbr") AndAlso .TargetNo.Equals(Me.myEditAbbr.AbbrNo) Then
                            linkForwardingFlg = True
                        End If
                    End If
                End With

                Dim msg As String = ""

                '①～④に関連がある場合
                If linkGroupFlg OrElse linkVoiceFlg OrElse linkTsiFlg OrElse linkForwardingFlg Then
                    ' The message is the linked-entry header followed by one line for each kind of
                    ' link found; for example, a group link plus a forwarding link gives the
                    ' header and two lines.
                    msg = CResource.GetResource("Message_LinkedAbbr", "", "") & vbCrLf
                    'メッセージ生成
                    If linkGroupFlg Then
                        msg = msg & vbCrLf & CResource.GetResource("SendMode_GroupAbbr", "", "")
                    End If
                    If linkVoiceFlg Then
                        msg = msg & vbCrLf & CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
                    End If
                    If linkTsiFlg Then
                        msg = msg & vbCrLf & CResource.GetResource("LinkAbbrTsi", "", "")
                    End If
                    If linkForwardingFlg Then
                        msg = msg & vbCrLf & CResource.GetResource("LinkAbbrForwarding", "", "")
                    End If

                    'メッセージ確認
                    If Me.myMessageBox.ShowYesNoMsgNatural(msg) = DialogResult.No Then
                        ' Answering No keeps the dialog open; answering Yes, or having no links at
                        ' all, falls through to OK.
                        Return
                    End If

                End If


                ' Setting DialogResult on a modal form closes it and returns OK to the caller.
                Me.DialogResult = DialogResult.OK
        End Select

    End Sub

    ''' <summary>
    ''' The caller reads this after OK to get the AbbrNo of the chosen entry.
    ''' </summary>
    Public Property ChangeNo() As String
        Get
            Return myChangeNo
        End Get
        Set(ByVal Value As String)
            myChangeNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Cancel closes the dialog and leaves ChangeNo as it was.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    '===================================================================================================================
    '　処理概要　:項目値取得
    '--INPUT----------------------------------------------------------------------------------------------------------------
    ' objAbbr: CAbbrインスタンス
    ' intItemNo: 項目値取得の対象となる項目番号
    '--OUTPUT---------------------------------------------------------------------------------------------------------------
    ' String: 項目値
    '===================================================================================================================
    Private Function GetItemData(ByVal objAbbr As Device.Address.CAbbr, _
                                 ByVal intItemNo As Integer) As String

        ' Maps a column item number to the text shown for that entry; unknown numbers give an
        ' empty string.
        Select Case intItemNo

            Case CParameterInfo.eColumnItemNo.STATUS
                Return Me.myParameterInfo.GetStatusMessage(objAbbr.EditFlag)

            Case CParameterInfo.eColumnItemNo.ABBR_NO
                Return objAbbr.DispAbbrNo

            Case CParameterInfo.eColumnItemNo.DESTINATION_NAME
                Return objAbbr.Name

            Case CParameterInfo.eColumnItemNo.SEND_MODE
                Return Me.myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)

            Case CParameterInfo.eColumnItemNo.SEND_ADRESS
                'objAbbrのアドレス情報取得
                Return Me.myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)

            Case CParameterInfo.eColumnItemNo.WELL_USE
                ' CBool throws if WellUse cannot be converted, and in dispListView that exception
                ' ends the fill loop early.
                Return Me.myParameterInfo.GetWellUse(CBool(objAbbr.WellUse))

            Case CParameterInfo.eColumnItemNo.SEARCH_KEY
                ' The search key is shown only for an entry whose IsExist is true.
                If objAbbr.IsExist Then
                    Return Me.myParameterInfo.GetSearchKey(objAbbr.SearchKey)
                Else
                    Return ""
                End If

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Reads or replaces an entry of myAbbrList by its zero-based position, which is the value
    ''' dispListView stores in each row's tag.
    ''' </summary>
    Default Friend Property GetAbbr(ByVal intObjectIndex As Integer) As Device.Address.CAbbr
        Get
            Return Me.myAbbrList.Item(intObjectIndex)
        End Get
        Set(ByVal Value As Device.Address.CAbbr)
            Me.myAbbrList.Item(intObjectIndex) = Value
        End Set
    End Property
   
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help for this form through the HelpProvider that the constructor keyed with
        ' helpKeyWord.
        CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
End Class
End Namespace
