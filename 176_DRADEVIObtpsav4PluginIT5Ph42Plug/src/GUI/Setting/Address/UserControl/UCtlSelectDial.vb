' Lets the user pick one registered speed-dial entry as a destination and shows that entry's
' number, name, send mode, address and icon. ObjectToGUI stores the parameter and device info and
' takes the device's speed-dial collection, either the normal or the VLAN one. It then fills an
' in-memory ListView with the entries the device can use and shows the current selection in the
' labels. The browse button hands that ListView to FSelectList and redisplays the selection when
' the dialog returns OK. GUIToObject writes the chosen entry's AbbrNo back. ObjectToGUI must run
' first, because the browse button and GUIToObject rely on the fields it sets.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' ユーザーコントロールUCtlSelectDialクラス
''' </summary>
''' <remarks></remarks>
Public Class UCtlSelectDial

    '-----------------
    '機能：コンストラクタ
    '引数：なし
    '戻値：なし
    '-----------------
    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

    ''' <summary>
    ''' Holds the display number (DispAbbrNo), not the internal AbbrNo. An empty string means
    ''' nothing is selected. GUIToObject converts it back to AbbrNo.
    ''' </summary>
    Private mySelectAbbrNo As String                             '選択された短縮No

    Private myDeviceInfo As CDevice                              '装置情報
    Private myParameterInfo As CParameterInfo                    '付加情報
    Private myAbbrCollection As CAbbrCollection                  '短縮リスト
    ''' <summary>
    ''' Built in code rather than by the designer and never shown by this control itself. It is only
    ''' passed to FSelectList as the list of choices.
    ''' </summary>
    Private myAbbrList As ListView

    '-----------------
    '機能：初期化処理
    '引数：なし
    '戻値：なし
    '-----------------
    Private Sub myInit()

        ' 宛先区分のイメージリスト設定
        lblSendModeImage.ImageList = ctlIconList.Items

        '--- 選択された宛先を無効にする
        mySelectAbbrNo = ""
        ' The ListView is created once, and its columns are added here, once. CreateListView later
        ' clears only the items, so repeated ObjectToGUI calls do not duplicate the columns.
        myAbbrList = New ListView()
        Call InitListView()
    End Sub

    '-----------------
    '機能：初期表示処理
    '引数：なし
    '戻値：なし
    '-----------------
    Public Sub InitControl()
        '必須項目
        lblTitleAbbrNo.Text = lblTitleAbbrNo.Text & "*"
    End Sub

    '-----------------
    '機能：オブジェクトからGUIへ変換を行う
    '引数：    [IN]objAddressInfo：宛先情報データ
    '戻値：なし
    '-----------------
    Public Sub ObjectToGUI(ByVal objAddressInfo As CAddressInfo, ByVal objParameterInfo As CParameterInfo, ByVal objDeviceInfo As CDevice, ByVal enmSendGroupType As SendGroupType, ByVal enmTargetModelType As TargetModelType, Optional ByVal _IsVLANCall As Boolean = False)

        mySelectAbbrNo = objAddressInfo.DispAbbrNo
        myParameterInfo = objParameterInfo
        myDeviceInfo = objDeviceInfo

        ' The VLAN flag decides whether the list comes from DeviceDataVLAN or DeviceData. Both
        ' paths use the object returned by Copy() rather than the device's own collection.
        If _IsVLANCall Then
            myAbbrCollection = myDeviceInfo.DeviceDataVLAN.Address.AbbrCollection.Copy()
        Else
            myAbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()
        End If
        ' myParameterInfo and myDeviceInfo must be set before this call, because IsView and the
        ' sub-item texts read them.
        Call CreateListView(enmSendGroupType, enmTargetModelType)
        Call DispData()
    End Sub

    '-----------------
    '機能：GUIからオブジェクトへ変換を行う
    '引数：    [IN/OUT]objAddressInfo：設定,参照値
    '戻値：なし
    '-----------------
    Public Sub GUIToObject(ByRef objAddressInfo As CAddressInfo)

        ' Falls back to the display number when no entry matches, so an empty selection writes an
        ' empty AbbrNo. When a match is found, the loop replaces it with that entry's internal
        ' AbbrNo.
        objAddressInfo.AbbrNo = mySelectAbbrNo
        For Each objAbbr As CAbbr In myAbbrCollection
            If objAbbr.DispAbbrNo = mySelectAbbrNo Then
                objAddressInfo.AbbrNo = objAbbr.AbbrNo
                Exit For
            End If
        Next
    End Sub

    '-----------------
    '機能：リストのヘッダー初期設定を行う
    '引数：[IN]なし
    '戻値：なし
    '-----------------
    Private Sub InitListView()
        With myAbbrList
            .Columns.Add(CResource.GetResource("ListColumn_Select"), 80, HorizontalAlignment.Left)
            .Columns.Add(CResource.GetResource("ListColumn_DialNo"), 80, HorizontalAlignment.Left)
            .Columns.Add(CResource.GetResource("ListColumn_DialName"), 200, HorizontalAlignment.Left)
            .Columns.Add(CResource.GetResource("ListColumn_SendMode"), 120, HorizontalAlignment.Left)
            ' A width of -2 makes the ListView size this last column to fill the remaining width.
            .Columns.Add(CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left)
        End With
    End Sub

    '-----------------
    '機能：短縮データをリストへ表示
    '引数：[IN]なし
    '戻値：なし
    '-----------------
    Private Sub CreateListView(ByVal enmSendGroupType As SendGroupType, ByVal enmTargetModelType As TargetModelType)

        Dim intCnt As Integer = 0

        With myAbbrList
            .BeginUpdate()
            .Items.Clear()
            ' Removing the sorter keeps the rows in the same order as the collection.
            .ListViewItemSorter = Nothing

            For Each objAbbr As CAbbr In myAbbrCollection
                If Me.IsView(objAbbr, enmSendGroupType, enmTargetModelType) Then
                    ' The first ("Select") column has empty text. Each row shows DispAbbrNo, while
                    ' Tag carries the internal AbbrNo.
                    With myAbbrList.Items.Add("")
                        .SubItems.Add(objAbbr.DispAbbrNo)
                        .SubItems.Add(objAbbr.Name)
                        .SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                        .SubItems.Add(myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo))
                        .Tag = objAbbr.AbbrNo

                        intCnt += 1
                    End With
                End If
            Next

            .EndUpdate()
        End With

    End Sub

    '-----------------
    '機能：一覧に表示するかを判定する
    '引数：    [IN]objAbbr：短縮データ
    '戻値：True:表示する,False:表示しない
    '-----------------
    Private Function IsView(ByVal objAbbr As CAbbr, ByVal enmSendGroupType As SendGroupType, ByVal enmTargetModelType As TargetModelType) As Boolean
        ' Unregistered entries are never listed.
        If objAbbr.IsEntry Then
            Select Case objAbbr.WhatIsMySendMode()
                Case SendModeType.Fax, SendModeType.Ifax, SendModeType.Email, _
                     SendModeType.Smb, SendModeType.Ftp, SendModeType.Box
                        Return True
                Case SendModeType.IPAddressFAX
                    ' IP-address fax, SIP fax and WebDAV entries appear only on devices that
                    ' support them. Otherwise control leaves the Select Case without a Return and
                    ' the function returns the Boolean default, False.
                    If myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) Then
                        'IPアドレスFAX対応装置
                        Return True
                    End If
                Case SendModeType.SipFax
                    If myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
                        'VoIP対応装置
                        Return True
                    End If
                Case SendModeType.WebDav
                    If myParameterInfo.IsSupportWebDAV(myDeviceInfo) Then
                        'WebDAV対応装置
                        Return True
                    End If
                Case Else
                    Return False
            End Select
        Else
            Return False
        End If
    End Function

    '-----------------
    '機能：選択されたデータを表示
    '引数：[IN]なし
    '戻値：なし
    '-----------------
    Private Sub DispData()

        '--- 相手先情報をクリアする
        lblAbbrNo.Text = ""
        lblAbbrName.Text = ""
        lblSendMode.Text = ""
        lblAddress.Text = ""

        '--- 宛先区分のアイコンを変更
        lblSendModeImage.ImageIndex = ctlIconList.ImageIndexNoEntry

        'リストをループさせる
        For Each objAbbr As CAbbr In myAbbrCollection
            ' Matches on the display number and stops at the first hit. If nothing matches, for
            ' example when the selection is empty, the labels stay blank and the icon shows no
            ' entry.
            If objAbbr.DispAbbrNo = mySelectAbbrNo Then
                '--- 相手先情報を変更する
                lblAbbrNo.Text = objAbbr.DispAbbrNo
                lblAbbrName.Text = objAbbr.Name
                lblSendMode.Text = myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
                lblAddress.Text = myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo)

                '--- 宛先区分のアイコンを変更
                lblSendModeImage.ImageIndex = GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objAbbr)
                'リストを抜ける
                Exit For
            End If
        Next

        '参照ボタンにフォーカスさせる
        btnBrowse_AcsD.Focus()
    End Sub

    '-----------------
    '機能：参照ボタンクリック時の処理
    '引数：[IN]sender, e
    '戻値：なし
    '-----------------
    Private Sub btnBrowse_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse_AcsD.Click

        ' The dialog receives the same ListView and the current display number as its
        ' preselection.
        Dim objSelectList As New FSelectList(Me.ParentForm, myParameterInfo, myDeviceInfo, myAbbrList, "TreeItem_AddressSetting", FSelectList.DataType.SelectDial)

        objSelectList.SelectedID = mySelectAbbrNo
        If objSelectList.ShowDialog() = DialogResult.OK Then
            ' The selection changes only on OK. Cancelling keeps the previous entry and leaves the
            ' labels as they were.
            mySelectAbbrNo = objSelectList.SelectedID
            Call DispData()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' explicitly.
        objSelectList.Dispose()
    End Sub

End Class
End Namespace
