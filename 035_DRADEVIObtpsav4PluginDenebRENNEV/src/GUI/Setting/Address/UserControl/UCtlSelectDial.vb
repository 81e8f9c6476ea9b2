' Shows one speed-dial entry chosen for a send address, with its number, name, send mode, address
' and icon, and lets the user pick another entry through the FSelectList dialog. ObjectToGUI must
' run before anything else. It stores the selected display number, the parameter and device
' objects, and a copy of either the VLAN or the normal abbreviation collection. It then fills a
' ListView with the entries that may be shown and refreshes the labels. The browse button hands
' that ListView to the dialog and redraws the labels when the user confirms. GUIToObject turns the
' stored display number back into the entry's AbbrNo.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace GUI.Setting.Address.UserControl
Partial Public Class UCtlSelectDial

    '選択Dial番号
    Private mySelectAbbrNo As String
    '装置情報
    Private myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
    'パラメータ
    Private myParameterInfo As CParameterInfo
    '短縮宛先
    Private myAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection


    ''' <summary>
    ''' 短縮宛先一覧表示用ListView
    ''' </summary>
    Private myAbbrList As System.Windows.Forms.ListView

    '=========================================================================
    ' 機能      : コンストラクタ処理
    ' 
    ' 返り値    : なし
    ' 機能説明  :
    '
    ' 備考      :
    '=========================================================================
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

    Private Sub myInit()

        ' The label draws from the icon list's images, so the indexes set later from ctlIconList
        ' and UCtlIconListAddress.GetImageIndex point into the same set.
        lblSendModeImage.ImageList = ctlIconList.Items

        mySelectAbbrNo = ""
        ' This ListView is filled in code and used only as the row source passed to FSelectList in
        ' the browse handler.
        myAbbrList = New ListView()
        ' Columns are added once here; CreateListView clears only the items, so the headers last
        ' across every reload.
        Call InitListView()

    End Sub

    Public Sub InitControl()
        ' Each call appends one more asterisk to the current title, so a second call would show
        ' two.
        Me.lblTitleAbbrNo.Text = lblTitleAbbrNo.Text + "*"
    End Sub

    ''' <summary>
    ''' オブジェクト情報からGUI部品へ設定
    ''' </summary>
    ''' <param name="objAddressInfo">送信アドレス情報</param>
    ''' <param name="objParameterInfo">パラメータ情報</param>
    ''' <param name="objDeviceInfo">装置設定情報</param>
    ''' <param name="enmSendGroupType">送信種別</param>
    ''' <param name="enmTargetModelType">対象機種</param>
    ''' <param name="_IsVLANCall"></param>
    ''' <remarks></remarks>
    Public Sub ObjectToGUI(ByVal objAddressInfo As Device.Address.Parameter.CAddressInfo _
                         , ByVal objParameterInfo As CParameterInfo _
                         , ByVal objDeviceInfo As CDevice _
                         , ByVal enmSendGroupType As CEnumDefine.SendGroupType _
                         , ByVal enmTargetModelType As CEnumDefine.TargetModelType _
                         , Optional ByVal _IsVLANCall As Boolean = False)

        ' The selection is kept as the display number (DispAbbrNo), not the internal AbbrNo;
        ' GUIToObject and DispData both match on DispAbbrNo.
        mySelectAbbrNo = objAddressInfo.DispAbbrNo
        myParameterInfo = objParameterInfo
        myDeviceInfo = objDeviceInfo

        If _IsVLANCall Then
            ' The VLAN flag only chooses which device data supplies the collection; every later
            ' lookup in this control uses the Copy() result.
            myAbbrCollection = myDeviceInfo.DeviceDataVLAN.Address.AbbrCollection.Copy()
        Else
            myAbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()
        End If

        ' This must follow the assignments above: CreateListView and IsView read myAbbrCollection,
        ' myParameterInfo and myDeviceInfo.
        Call CreateListView(enmSendGroupType, enmTargetModelType)

        Call DispData()

    End Sub

    ''' <summary>
    ''' オブジェクトからGUIの設定内容を取得する
    ''' </summary>
    ''' <param name="objAddressInfo">送信アドレス情報(出力)</param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objAddressInfo As Device.Address.Parameter.CAddressInfo)
        ' This is the fallback. If no entry's DispAbbrNo equals the selection, the display number
        ' itself is written as AbbrNo.
        objAddressInfo.AbbrNo = mySelectAbbrNo
        For Each abbr As Device.Address.CAbbr In myAbbrCollection
            ' The first entry whose display number matches wins. For example, if the selection is
            ' "005", the AbbrNo of the first entry showing "005" replaces the fallback.
            If abbr.DispAbbrNo = mySelectAbbrNo Then
                objAddressInfo.AbbrNo = abbr.AbbrNo
                Exit For
            End If
        Next
    End Sub

    '=========================================================================
    ' 機能      : ListView初期処理
    ' 
    ' 返り値    : なし
    ' 機能説明  : 
    '
    ' 備考      : 
    '=========================================================================
    Private Sub InitListView()

        With myAbbrList

            ' カラムの追加
            .Columns.Add(CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left) '選択
            ' The first column, Select, gets no data of its own; CreateListView gives each row
            ' empty item text for it.
            .Columns.Add(CResource.GetResource("ListColumn_DialNo", "", ""), 80, HorizontalAlignment.Left) '短縮No
            .Columns.Add(CResource.GetResource("ListColumn_DialName", "", ""), 200, HorizontalAlignment.Left) '宛先名
            .Columns.Add(CResource.GetResource("ListColumn_SendMode", "", ""), 120, HorizontalAlignment.Left) '宛先区分
            ' Width -2 asks WinForms to size this last column to fill the remaining width of the
            ' list.
            .Columns.Add(CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left) 'アドレスまたは番号

        End With


    End Sub

    '=========================================================================
    ' 機能      : ListView作成処理
    ' 
    ' 返り値    : なし
    ' 機能説明  : 
    '
    ' 備考      : 
    '=========================================================================
    Private Sub CreateListView(ByVal enmSendGroupType As CEnumDefine.SendGroupType _
                             , ByVal enmTargetModelType As CEnumDefine.TargetModelType)

        Dim nCount As Integer = 0

        With myAbbrList

            ' BeginUpdate and EndUpdate stop the list from redrawing while rows are cleared and
            ' re-added.
            .BeginUpdate()

            '項目の全クリア
            .Items.Clear()

            ' ソートを無効にする
            .ListViewItemSorter = Nothing

            'データの格納
            For Each abbr As Device.Address.CAbbr In myAbbrCollection

                'アドレス帳の短縮宛先が一覧表示対象の場合
                If Me.IsView(abbr, enmSendGroupType, enmTargetModelType) Then

                    ' The empty text fills the Select column. The sub-items below must be added in
                    ' the same order as the columns in InitListView.
                    Dim listitem As ListViewItem = .Items.Add("")

                    With listitem.SubItems

                        .Add(abbr.DispAbbrNo)               '短縮No
                        .Add(abbr.Name)                     '宛先名
                        .Add(myParameterInfo.GetSendModeNameSpeedDial(abbr.SendConfiguration.AddressInfo.SendMode))             '宛先区分
                        .Add(myParameterInfo.GetAddressPhone(abbr.SendConfiguration.AddressInfo, Nothing, Nothing))   'アドレスまたは番号

                    End With

                    ' The row shows the display number, while Tag keeps the entry's internal
                    ' AbbrNo.
                    listitem.Tag = abbr.AbbrNo

                    nCount += 1

                End If

            Next

            .EndUpdate()

        End With


    End Sub

    ''' <summary>
    ''' 短縮宛先一覧に表示する対象であるかを返すメソッド
    ''' </summary>
    ''' <param name="objAbbr">判定する短縮宛先情報</param>
    ''' <param name="enmSendGroupType">送信種別</param>
    ''' <param name="enmTargetModelType">対象機種</param>
    ''' <returns>True:表示対象 / False:表示対象外</returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objAbbr As Device.Address.CAbbr _
                          , ByVal enmSendGroupType As CEnumDefine.SendGroupType _
                          , ByVal enmTargetModelType As CEnumDefine.TargetModelType) As Boolean

        '短縮宛先が登録されている場合
        If objAbbr.IsEntry Then

            'GUIの対象機種で使用できる宛先区分については表示対象

            Select Case objAbbr.WhatIsMySendMode
                ' Registered entries of these send types are always listed, whatever the device
                ' reports; the caller's send-group and model arguments do not change this.
                ' (V7.1's send modes: one for the G3 fax lines, none for USB or the relay folder.)
                Case CEnumDefine.SendModeType.Email   'E-Mail
                    Return True
                Case CEnumDefine.SendModeType.Ftp 'FTP/HTTP(S)
                    Return True
                Case CEnumDefine.SendModeType.Smb 'SMB
                    Return True
                Case CEnumDefine.SendModeType.Fax 'G3 FAX
                    Return True
                Case CEnumDefine.SendModeType.IPAddressFax  'IPFAX
                    ' IP-address fax, SIP fax and WebDAV entries depend on a support check against
                    ' myDeviceInfo, so these rows vary with the device passed to ObjectToGUI.
                    Return myParameterInfo.IsSupportIPAddressFax(myDeviceInfo)
                Case CEnumDefine.SendModeType.SipFax  'SIPFax
                    Return myParameterInfo.IsSupportSipFax(myDeviceInfo)
                Case CEnumDefine.SendModeType.WebDav
                    Return myParameterInfo.IsSupportWebDAV(myDeviceInfo)
                Case Else
                    ' Registered entries with any other send mode are left out of the list.
                    Return False
            End Select
        End If

        ' Entries that are not registered are never listed, whatever their send mode.
        Return False

    End Function


    '=========================================================================
    ' 機能      : 表示処理
    ' 
    ' 返り値    : なし
    ' 機能説明  : 
    '
    ' 備考      : 
    '=========================================================================
    Private Sub DispData()

        '初期化

        lblAbbrNo.Text = ""
        lblAbbrName.Text = ""
        lblSendMode.Text = ""
        lblAddress.Text = ""
        ' The labels and the no-entry icon are reset first. If no entry matches the selection, the
        ' control shows a blank state rather than the previous entry.
        lblSendModeImage.ImageIndex = ctlIconList.ImageIndexNoEntry

        '選択宛先を検索
        For Each abbr As Device.Address.CAbbr In myAbbrCollection

            ' The first match ends the search, the same rule GUIToObject uses. The labels are
            ' built with the same calls as the list's columns, so both show the same text.
            If abbr.DispAbbrNo = mySelectAbbrNo Then

                lblAbbrNo.Text = abbr.DispAbbrNo
                lblAbbrName.Text = abbr.Name
                lblSendMode.Text = myParameterInfo.GetSendModeNameSpeedDial(abbr.SendConfiguration.AddressInfo.SendMode)
                lblAddress.Text = myParameterInfo.GetAddressPhone(abbr.SendConfiguration.AddressInfo, Nothing, Nothing)
                ' The icon index comes from the whole entry, not just its send mode.
                lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(abbr)

                Exit For

            End If

        Next

        '参照ボタンにフォーカスを移動する
        btnBrowse_AcsD.Focus()

    End Sub

    '=========================================================================
    ' 機能      :　参照ボタンイベント
    ' 
    ' 返り値    : なし
    ' 機能説明  : 
    '
    ' 備考      : 
    '=========================================================================
    Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click

        '一覧表示画面を利用する
        Dim objSelectDialog As New FSelectList(Me.ParentForm _
                                             , myParameterInfo _
                                             , myDeviceInfo _
                                             , myAbbrList _
                                             , "TreeItem_AddressSetting" _
                                             , FSelectList.DataType.SelectDial)

        '選択している短縮宛先を一覧内選択状態として渡す
        objSelectDialog.SelectedID = mySelectAbbrNo

        ' On Cancel, mySelectAbbrNo keeps its old value and the labels are left unchanged.
        If objSelectDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            '選択されている短縮Noが戻り値として返ってくる
            mySelectAbbrNo = objSelectDialog.SelectedID

            ' The returned value is used as a display number, so DispData looks it up by
            ' DispAbbrNo again.
            DispData()
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here on
        ' both the OK and the Cancel paths.
        objSelectDialog.Dispose()
        objSelectDialog = Nothing

    End Sub

End Class

End Namespace
