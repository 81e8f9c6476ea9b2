' Lets the user pick one registered speed-dial entry for an address setting and shows its number,
' name, send mode, address and icon. ObjectToGUI must run first: it stores the parameter and
' device objects and the starting display number, takes a copy of the device's speed-dial
' collection, builds the hidden list of entries that can be chosen, and fills the labels. The
' browse button passes that list to FSelectList and redraws the labels after OK. GUIToObject
' writes the choice back, turning the display number into the internal number when a match exists.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Setting.Address.UserControl

    Public Class UCtlSelectDial

        '----------------------------------------------------------------------'
        '////////////////////////////// メンバー変数 //////////////////////////'
        '----------------------------------------------------------------------'

        '//////////////////////////////////////////////////////////////////////'
        '                       パラメータ                                     '
        '//////////////////////////////////////////////////////////////////////'
        Private mySelectAbbrNo As String                                            ' @選択された短縮No
        Private myDeviceInfo As DataObjectV345.CDevice                              ' 非表示のObjectデータ(デバイス)
        Private myParameterInfo As CParameterInfo                                   ' 非表示のObjectデータ(設定一覧)
        Private myAbbrCollection As DataObjectV345.Device.Address.CAbbrCollection   ' ２．短縮番号登録情報
        ''' <summary>
        ''' Built in code rather than placed on the control; CreateListView fills it and the browse
        ''' button hands it to FSelectList as the choices for the dialog.
        ''' </summary>
        Private myAbbrList As ListView                                              ' 短縮選択リスト

        'コンストラクタ
        Public Sub New()
            ' この呼び出しは、Windows フォーム デザイナに必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub

        ''' <summary>
        ''' The image list must be set before any ImageIndex is assigned, and the columns are added
        ''' once here so that each rebuild in CreateListView only replaces items.
        ''' </summary>
        Private Sub myInit()
            ' [lblSendModeImage]にアイコンリストを指定する
            Me.lblSendModeImage.ImageList = Me.ctlIconList.Items
            ' メンバー変数の初期化
            mySelectAbbrNo = ""
            ' An empty starting number matches no entry, so DispData shows blank labels and the
            ' no-entry icon until a number is set.
            myAbbrList = New System.Windows.Forms.ListView()
            ' 宛先リストの初期化
            Call InitListView()
        End Sub

        ''' <summary>
        ''' Marks the title with an asterisk; each call adds one more, so it is meant to be called
        ''' once.
        ''' </summary>
        Public Sub InitControl()
            Me.lblTitleAbbrNo.Text = Me.lblTitleAbbrNo.Text + "*"
        End Sub

        '----------------------------------------------------------------------'
        '////////////////////////////// データ更新 ////////////////////////////'
        '----------------------------------------------------------------------'
        Public Sub ObjectToGUI(ByVal objAddressInfo As DataObjectV345.Device.Address.Parameter.CAddressInfo, _
                               ByVal objParameterInfo As CParameterInfo, _
                               ByVal objDeviceInfo As DataObjectV345.CDevice, _
                               ByVal enmSendGroupType As DataObjectV345.Device.Common.CEnumDefine.SendGroupType, _
                               ByVal enmTargetModelType As DataObjectV345.Device.Common.CEnumDefine.TargetModelType)
            ' The display number (DispAbbrNo), not the internal AbbrNo, is what DispData and
            ' GUIToObject match against.
            mySelectAbbrNo = objAddressInfo.DispAbbrNo
            myParameterInfo = objParameterInfo
            myDeviceInfo = objDeviceInfo
            ' ２．短縮番号登録情報
            myAbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()

            ' 宛先リスト作成
            Call CreateListView(enmSendGroupType, enmTargetModelType)
            ' データ更新
            Call DispData()
        End Sub

        ''' <summary>
        ''' Needs ObjectToGUI first, since looping over a collection that is still Nothing throws.
        ''' AbbrNo is first set to the display number as a fallback; if an entry with the same
        ''' DispAbbrNo exists, its internal AbbrNo replaces it, for example display "005" becomes
        ''' that entry's AbbrNo, otherwise "005" stays.
        ''' </summary>
        Public Sub GUIToObject(ByRef objAddressInfo As DataObjectV345.Device.Address.Parameter.CAddressInfo)
            objAddressInfo.AbbrNo = mySelectAbbrNo
            For Each objAbbr As DataObjectV345.Device.Address.CAbbr In myAbbrCollection
                If (objAbbr.DispAbbrNo = mySelectAbbrNo) Then
                    objAddressInfo.AbbrNo = objAbbr.AbbrNo
                    Exit For
                End If
            Next
        End Sub

        '----------------------------------------------------------------------'
        '////////////////////////////// リストの初期化 ////////////////////////'
        '----------------------------------------------------------------------'
        Private Sub InitListView()
            With Me.myAbbrList
                ' The first column has no text in each row and acts only as the selection column;
                ' the other four match the sub-items added in CreateListView in the same order.
                .Columns.Add(CResource.GetResource("ListColumn_Select", "", ""), 80, System.Windows.Forms.HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_DialNo", "", ""), 80, System.Windows.Forms.HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_DialName", "", ""), 200, System.Windows.Forms.HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_SendMode", "", ""), 120, System.Windows.Forms.HorizontalAlignment.Left)
                ' A width of -2 makes the ListView size this last column from its header and the
                ' space left.
                .Columns.Add(CResource.GetResource("ListColumn_Address", "", ""), -2, System.Windows.Forms.HorizontalAlignment.Left)
            End With
        End Sub

        '----------------------------------------------------------------------'
        '////////////////////////////// リスト作成 ////////////////////////////'
        '----------------------------------------------------------------------'
        Private Sub CreateListView(ByVal enmSendGroupType As DataObjectV345.Device.Common.CEnumDefine.SendGroupType, _
                                   ByVal enmTargetModelType As DataObjectV345.Device.Common.CEnumDefine.TargetModelType)

            Dim intItemCount As Integer = 0

            With Me.myAbbrList
                ' リストビュー更新を停止
                .BeginUpdate()
                '--------------------
                'リストビュー項目クリア
                '--------------------
                .Items.Clear()
                ' Without a sorter, rows stay in the order of the speed-dial collection.
                .ListViewItemSorter = Nothing

                '--------------------'
                ' 表示する短縮リストを作成
                '--------------------'
                Dim itemd As ListViewItem
                For Each objAbbr As DataObjectV345.Device.Address.CAbbr In myAbbrCollection
                    ' 短縮データを解析し、表示対象ならリストに追加する
                    If (Me.IsView(objAbbr, enmSendGroupType, enmTargetModelType)) Then
                        ' The item text is empty to fill the selection column; the sub-items that
                        ' follow fill the number, name, send mode and address columns.
                        itemd = .Items.Add("")
                        With itemd
                            .SubItems.Add(objAbbr.DispAbbrNo)
                            .SubItems.Add(objAbbr.Name)
                            .SubItems.Add(Me.myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                            .SubItems.Add(Me.myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
                            ' The row shows DispAbbrNo but carries the internal AbbrNo in Tag, so
                            ' a caller of the list can reach either value.
                            .Tag = objAbbr.AbbrNo
                        End With
                        intItemCount += 1
                    End If
                Next

                ' Must pair with BeginUpdate above, or the list stays frozen and does not repaint.
                .EndUpdate()
            End With
        End Sub

        '**********************************************************************
        '機能  :表示対象ならばTrue
        '******************************************************************************
        Private Function IsView(ByVal objAbbr As DataObjectV345.Device.Address.CAbbr, _
                                ByVal enmSendGroupType As DataObjectV345.Device.Common.CEnumDefine.SendGroupType, _
                                ByVal enmTargetModelType As DataObjectV345.Device.Common.CEnumDefine.TargetModelType) As Boolean

            ' 短縮データが登録済み
            If (objAbbr.IsEntry()) Then
                '
                ' 宛先区分
                '
                Dim eMySendMode As DataObjectV345.Device.Common.CEnumDefine.SendModeType
                ' Entries that are not registered skip this and return False at the labels below.
                eMySendMode = objAbbr.WhatIsMySendMode()
                Select Case eMySendMode
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Email, _
                         DataObjectV345.Device.Common.CEnumDefine.SendModeType.Box, _
                         DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ftp, _
                         DataObjectV345.Device.Common.CEnumDefine.SendModeType.Smb, _
                         DataObjectV345.Device.Common.CEnumDefine.SendModeType.Fax, _
                         DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax, _
                         DataObjectV345.Device.Common.CEnumDefine.SendModeType.Box, _
                         DataObjectV345.Device.Common.CEnumDefine.SendModeType.Box
                        ' These modes are listed without any check against the device.
                        Return True
                    ' IP-address fax, SIP fax and WebDAV entries are listed only when the device
                    ' supports that mode; otherwise the GoTo jumps to the shared label that
                    ' returns False.
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax  ' IPFAX
                        If Not myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) Then
                            GoTo IPFAX
                        End If
                        Return True
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax  ' @SIP-FAX'
                        If Not myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
                            GoTo SIPFAX
                        End If
                        Return True
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.WebDav '[WebDAV]'
                        If Not myParameterInfo.IsSupportWebDAV(myDeviceInfo) Then
                            GoTo WEBDAV
                        End If
                        Return True
                    ' Any send mode not named above is left out of the list.
                    Case Else
                        Return False
                End Select
            Else
IPFAX:
SIPFAX:
WEBDAV:
                Return False
            End If

        End Function

        ''' <summary>
        ''' Clears every label and sets the no-entry icon first, so a number with no matching entry
        ''' leaves the view blank instead of keeping the previous entry's text.
        ''' </summary>
        Private Sub DispData()
            ' 変数の宣言
            Dim objAbbr As DataObjectV345.Device.Address.CAbbr
            With Me
                ' 初期化
                .lblAbbrNo.Text = ""
                .lblAbbrName.Text = ""
                .lblSendMode.Text = ""
                .lblAddress.Text = ""
                .lblSendModeImage.ImageIndex = Me.ctlIconList.ImageIndexNoEntry

                ' 短縮No指定から短縮リスト検索
                For Each objAbbr In myAbbrCollection
                    ' Only the first entry with a matching display number is shown, because of
                    ' Exit For.
                    If (objAbbr.DispAbbrNo = mySelectAbbrNo) Then
                        .lblAbbrNo.Text = objAbbr.DispAbbrNo
                        .lblAbbrName.Text = objAbbr.Name
                        .lblSendMode.Text = Me.myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
                        .lblAddress.Text = Me.myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
                        ' The icon comes from the entry itself through UCtlIconListAddress, not
                        ' from the send-mode text shown beside it.
                        .lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)
                        Exit For
                    End If
                Next

                ' 参照ボタンにフォーカス
                .btnBrowse_AcsD.Focus()
            End With

        End Sub

        ''' <summary>
        ''' Needs ObjectToGUI first, since the parameter and device objects and the list are passed
        ''' to the dialog as they are.
        ''' </summary>
        Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
            Using frmSelectDl As New FSelectList(Me.ParentForm, myParameterInfo, myDeviceInfo, myAbbrList, _
                                "TreeItem_AddressSetting", _
                                FSelectList.DataType.SelectDial)
            With frmSelectDl
                ' The dialog opens with the current display number already chosen.
                .SelectedID = Me.mySelectAbbrNo
                ' On Cancel or any result other than OK, the previous choice and the labels stay
                ' as they were.
                Dim result As DialogResult = .ShowDialog()
                ' ＯＫボタン選択時
                If (result = Windows.Forms.DialogResult.OK) Then
                    ' 選択されたデータを設定
                    Me.mySelectAbbrNo = frmSelectDl.SelectedID
                    ' データ再表示
                    Me.DispData()
                End If
            End With
            End Using
        End Sub

    End Class

End Namespace
