' Lets a settings screen show one speed-dial entry and swap it for another picked from a list.
' ObjectToGUI must run before the browse button is used or GUIToObject is called. It stores the
' parameter info, device info and speed-dial collection that the list builder, the filter, the
' display routine and the write-back all read. The current pick is kept as a display number.
' DispData turns it into label text and an icon, the browse handler sends a hidden ListView of
' eligible entries to the selection dialog and takes back a new display number, and GUIToObject
' resolves that number against the collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports System.Windows.Forms

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' Panel that shows one speed-dial entry and lets the user pick another through FSelectList.
    ''' The choice is held in mySelectAbbrNo until GUIToObject writes the matching entry's AbbrNo.
    ''' </summary>
    Public Class UCtlSelectDial

#Region " フィールド "
        ''' <summary>
        ''' 選択中の短縮番号
        ''' </summary>
        Private mySelectAbbrNo As String

        ''' <summary>
        ''' 操作中のデバイス情報
        ''' </summary>
        Private myDeviceInfo As DataObjectV67.CDevice

        ''' <summary>
        ''' パラメータ情報
        ''' </summary>
        Private myParameterInfo As CParameterInfo

        ''' <summary>
        ''' 短縮コレクション
        ''' </summary>
        Private myAbbrCollection As DataObjectV67.Device.Address.CAbbrCollection

        ''' <summary>
        ''' 短縮一覧表示用コントロール（ListView）
        ''' </summary>
        ''' <remarks>
        ''' インデックス逆引き用に処理中だけ使用。
        ''' 表示はしない。
        ''' </remarks>
        Private myAbbrList As ListView
#End Region

#Region " コンストラクタ "
        ''' <summary>
        ''' myInit runs after InitializeComponent because it assigns to designer-created controls
        ''' such as lblSendModeImage and ctlIconList, which do not exist before that call.
        ''' </summary>
        Public Sub New()
            '---------------------------------------------------------------------
            ' 機能      : コンストラクタ
            '           : 
            ' 返り値    : なし
            '      
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------


            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。

            myInit()

        End Sub
#End Region

#Region " 独自のサブルーチン "

#Region " 機能 "
        Private Sub myInit()
            '---------------------------------------------------------------------
            ' 機能      : 初期処理
            '           : 
            ' 返り値    : なし
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------

            lblSendModeImage.ImageList = ctlIconList.Items

            ' Starts with no selection; ObjectToGUI later replaces it with the address's display
            ' number before anything is shown.
            mySelectAbbrNo = ""

            ' The ListView's columns are added once here, while CreateListView refills only its
            ' rows on each ObjectToGUI call.
            myAbbrList = New ListView()
            InitListView()
        End Sub

        ''' <summary>
        ''' Each call appends another asterisk to the title label, so calling it twice leaves two
        ''' asterisks.
        ''' </summary>
        Public Sub InitControl()
            '---------------------------------------------------------------------
            ' 機能      : 初期処理（デザイン貼り付け後に呼び出す）
            '---------------------------------------------------------------------
            lblTitleAbbrNo.Text += "*"
        End Sub

        Public Sub ObjectToGUI(ByVal objAddressInfo As DataObjectV67.Device.Address.Parameter.CAddressInfo _
                                , ByVal objParameterInfo As CParameterInfo _
                                , ByVal objDeviceInfo As DataObjectV67.CDevice _
                                , ByVal enmSendGroupType As CEnumDefine.SendGroupType _
                                , ByVal enmTargetModelType As CEnumDefine.TargetModelType _
                                )
            '---------------------------------------------------------------------
            ' 機能      : 設定データをオブジェクトからコントロールへ移す
            '           : 
            ' 返り値    : なし
            '           : 
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------

            ' 選択中の短縮番号を初期化
            mySelectAbbrNo = objAddressInfo.DispAbbrNo
            ' Both values must be stored before CreateListView runs, since IsView and the sub-item
            ' texts call into myParameterInfo with myDeviceInfo.
            myParameterInfo = objParameterInfo
            myDeviceInfo = objDeviceInfo
            ' DispData, GUIToObject and CreateListView all read the collection returned by Copy()
            ' here, not the device's AbbrCollection property directly.
            myAbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()

            ' 短縮リストを生成
            CreateListView(enmSendGroupType, enmTargetModelType)

            ' データ表示
            DispData()

        End Sub

        ''' <summary>
        ''' Only a property of the passed object is set; the ByRef reference itself is never
        ''' replaced.
        ''' </summary>
        Public Sub GUIToObject(ByRef objAddressInfo As DataObjectV67.Device.Address.Parameter.CAddressInfo)
            '---------------------------------------------------------------------
            ' 機能      : 設定データをコントロールからオブジェクトへ移す
            '           : 
            ' 返り値    : なし
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------

            ' 選択中の短縮にて更新
            objAddressInfo.AbbrNo = mySelectAbbrNo
            ' The display number written just above stays as a fallback; it is overwritten with
            ' the AbbrNo of the first entry whose DispAbbrNo matches. If nothing matches, AbbrNo
            ' keeps the display text.
            For Each objAbbr As DataObjectV67.Device.Address.CAbbr In myAbbrCollection
                If objAbbr.DispAbbrNo = mySelectAbbrNo Then
                    objAddressInfo.AbbrNo = objAbbr.AbbrNo
                    Exit For
                End If
            Next

        End Sub
#End Region

#Region " ListView "
        Private Sub InitListView()
            '---------------------------------------------------------------------
            ' 機能      : ListViewの初期化
            ' 返り値    : なし
            ' 機能説明  : 
            ' 備考      : 
            '---------------------------------------------------------------------
            With myAbbrList
                ' Column order matches the sub-items CreateListView adds per row: an empty select
                ' column, display number, name, send mode, then address. Header texts come from
                ' resources.
                .Columns.Add(CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_DialNo", "", ""), 80, HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_DialName", "", ""), 200, HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_SendMode", "", ""), 120, HorizontalAlignment.Left)
                ' A width of -2 makes the WinForms ListView size this last column to its header
                ' and stretch it over the remaining width.
                .Columns.Add(CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left)
            End With
        End Sub

        ''' <summary>
        ''' Rebuilds the hidden list from myAbbrCollection, keeping only entries IsView accepts, in
        ''' collection order.
        ''' </summary>
        Private Sub CreateListView(ByVal enmSendGroupType As CEnumDefine.SendGroupType _
                                    , ByVal enmTargetModelType As CEnumDefine.TargetModelType _
                                    )
            '---------------------------------------------------------------------
            ' 機能      : ListViewを生成する
            '           : 
            ' 返り値    : なし
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------
            Dim item As ListViewItem
            Dim objAbbr As DataObjectV67.Device.Address.CAbbr
            Dim defaultSelectedIndex As Integer = -1        ' デフォルト選択項目インデックス

            '------------------------------
            ' 短縮リスト生成
            '------------------------------
            Dim index As Integer = 0
            With myAbbrList

                ' 再表示
                .BeginUpdate()

                ' Clearing first keeps repeated ObjectToGUI calls from stacking duplicate rows,
                ' and removing the sorter next keeps rows in the order the loop adds them.
                .Items.Clear()

                ' ITEM追加時のソート解除
                .ListViewItemSorter = Nothing

                For Each objAbbr In myAbbrCollection
                    If IsView(objAbbr, enmSendGroupType, enmTargetModelType) Then
                        ' ListView全体表示
                        item = .Items.Add("")           ' 選択列は今は非表示
                        ' Each row carries both forms of the number: sub-item 1 holds DispAbbrNo
                        ' for display, and Tag holds the internal AbbrNo.
                        With item
                            .SubItems.Add(objAbbr.DispAbbrNo)       ' 表示用短縮No
                            .SubItems.Add(objAbbr.Name)             ' 相手先名
                            .SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))   ' 宛先タイプ
                            'アドレスタイプ毎の表示アドレス取得
                            .SubItems.Add(myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))   ' 接続情報(詳細)
                            '単体の短縮No.を取得できるようにしておく
                            .Tag = objAbbr.AbbrNo
                        End With

                        ' カウント
                        index += 1
                    End If
                Next

                ' 再表示
                .EndUpdate()
            End With
        End Sub

        ''' <summary>
        ''' Decides per entry whether it may appear in the selection list; both enum arguments pass
        ''' through without changing the outcome.
        ''' </summary>
        Private Function IsView(ByVal objAbbr As DataObjectV67.Device.Address.CAbbr _
                                    , ByVal enmSendGroupType As CEnumDefine.SendGroupType _
                                    , ByVal enmTargetModelType As CEnumDefine.TargetModelType _
                                    ) As Boolean
            '---------------------------------------------------------------------
            ' 機能      : 短縮が表示対象か判定する
            '           : 
            ' 返り値    : Boolean
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------

            If objAbbr.IsEntry() Then

                ' 宛先グループが合っている場合
                Select Case objAbbr.WhatIsMySendMode()
                    ' Slots where IsEntry is false never reach this point. Among real entries,
                    ' these five send modes are always listed regardless of device.
                    Case CEnumDefine.SendModeType.Smb, CEnumDefine.SendModeType.Ftp, CEnumDefine.SendModeType.Box, _
                         CEnumDefine.SendModeType.Fax, CEnumDefine.SendModeType.Ifax
                        Return True
                    ' These three modes depend on the device. For example, a WebDAV entry on a
                    ' device where IsSupportWebDAV returns False is left out of the list.
                    Case CEnumDefine.SendModeType.IPAddressFax
                        Return myParameterInfo.IsSupportIPAddressFax(myDeviceInfo)
                    Case CEnumDefine.SendModeType.SipFax
                        Return (myParameterInfo.IsSupportSipFax(myDeviceInfo))
                    Case CEnumDefine.SendModeType.WebDav
                        Return (myParameterInfo.IsSupportWebDAV(myDeviceInfo))
                    ' Any send mode not named above is hidden, so a new mode stays out of the list
                    ' until it gets its own case.
                    Case Else
                        Return False
                End Select
            End If

            ' Reached only for slots with no entry.
            Return False
        End Function

        Private Sub DispData()
            '---------------------------------------------------------------------
            ' 機能      : データ表示
            '           : 
            ' 返り値    : なし
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------

            ' 表示初期化
            lblAbbrNo.Text = ""
            lblAbbrName.Text = ""
            lblSendMode.Text = ""
            lblAddress.Text = ""
            ' Resetting every label and the icon first means a selection that matches no entry
            ' leaves the panel blank with the no-entry icon, rather than still showing the
            ' previously selected entry.
            lblSendModeImage.ImageIndex = ctlIconList.ImageIndexNoEntry

            ' 短縮一覧から該当の短縮を検索し、表示する。
            For Each objAbbr As DataObjectV67.Device.Address.CAbbr In myAbbrCollection
                ' The search covers the whole collection, not only the rows IsView kept. A current
                ' selection whose send mode is filtered out, such as unsupported WebDAV, still
                ' shows its details; with duplicate display numbers the first match wins.
                If objAbbr.DispAbbrNo = mySelectAbbrNo Then
                    lblAbbrNo.Text = objAbbr.DispAbbrNo
                    lblAbbrName.Text = objAbbr.Name
                    lblSendMode.Text = myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
                    lblAddress.Text = myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
                    ' The icon comes from UCtlIconListAddress for the matched entry; only the
                    ' no-entry case uses ctlIconList's own index.
                    lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)
                    Exit For
                End If
            Next

            ' フォーカス設定
            btnBrowse_AcsD.Focus()
        End Sub

#End Region

#End Region

#Region " 独自のイベントハンドラ "

#Region " ボタン "
        ''' <summary>
        ''' The dialog lists the rows of the hidden ListView built by CreateListView, so ObjectToGUI
        ''' must have run first or the list is empty. The Using block disposes the dialog once it
        ''' closes.
        ''' </summary>
        Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
            '---------------------------------------------------------------------
            ' 機能      : [短縮宛先指定] 選択ボタンをクリック
            '           : 
            ' 返り値    : なし
            ' 機能説明  : 
            '           : 
            ' 備考      : 
            '           : 
            '---------------------------------------------------------------------

            ' 短縮選択画面の生成
            Using frmDialog = New FSelectList(ParentForm _
                                                , myParameterInfo _
                                                , myDeviceInfo _
                                                , myAbbrList _
                                                , "TreeItem_AddressSetting" _
                                                , FSelectList.DataType.SelectDial _
                                                )
            ' The current display number is preselected. Only an OK result replaces mySelectAbbrNo
            ' and redraws the labels, so Cancel leaves both the selection and the panel as they
            ' were. The returned SelectedID is later compared with DispAbbrNo, not AbbrNo.
            With frmDialog
                '------------------------------
                ' 画面上制御
                '------------------------------
                ' 選択された項目（Single対応）
                .SelectedID = mySelectAbbrNo

                '------------------------------
                ' 呼び出し
                '------------------------------
                If .ShowDialog = DialogResult.OK Then

                    ' 選択された値のセーブ
                    mySelectAbbrNo = .SelectedID    ' 選択項目

                    ' データ表示
                    DispData()
                End If
            End With
            End Using

        End Sub
#End Region

#End Region

    End Class

End Namespace
