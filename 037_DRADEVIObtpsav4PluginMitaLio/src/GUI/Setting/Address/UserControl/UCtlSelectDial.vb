' Lets the user pick one speed-dial entry for an address setting and shows that entry's number,
' name, send mode, address and icon in labels. ObjectToGUI must run first: it stores the selected
' displayed number, the parameter and device info and the collection returned by Copy(), fills a
' ListView with the entries this device can show, then refreshes the labels. The browse button
' hands that ListView to an FSelectList dialog, and an OK result replaces the selection and
' redraws the labels. GUIToObject turns the displayed number back into the matching entry's
' AbbrNo.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace GUI.Setting.Address.UserControl

    ''' <summary>
    ''' UCtlSelectDial
    ''' </summary>
    ''' <remarks></remarks>
    Public Class UCtlSelectDial
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' ObjectToGUI fills this from DispAbbrNo, and GUIToObject writes the matching entry's AbbrNo.
        ''' DispData matches it against DispAbbrNo.
        ''' </summary>
        Private mySelectAbbrNo As String
        ''' <summary>
        ''' Device passed to the IPAddressFax, SipFax and WebDAV support checks and to the selection
        ''' dialog.
        ''' </summary>
        Private myDeviceInfo As DataObjectV401.CDevice
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' Source for both the list rows and every lookup by displayed number; it stays Nothing
        ''' until ObjectToGUI runs, so a For Each over it before then throws.
        ''' </summary>
        Private myAbbrCollection As DataObjectV401.Device.Address.CAbbrCollection
        ''' <summary>
        ''' Built in code rather than by the designer; this class only fills it and passes it to
        ''' FSelectList, which shows the rows.
        ''' </summary>
        Private myAbbrList As System.Windows.Forms.ListView

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()

            'この呼び出しは Windows フォーム デザイナで必要です。
            Call InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化処理を追加します。
            Call myInit()
        End Sub

#Region "メンバ初期化"

        ''' <summary>
        ''' myInit
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub myInit()
            ' DispData sets ImageIndex on this label, so the label needs the icon list's images
            ' attached first.
            Me.lblSendModeImage.ImageList = Me.ctlIconList.Items()
            'メンバ変数の初期化
            Me.mySelectAbbrNo = ""
            ' The ListView has to exist before InitListView adds its columns.
            Me.myAbbrList = New System.Windows.Forms.ListView()

            Call Me.InitListView()
        End Sub

#End Region

#Region "初期化処理"

        ''' <summary>
        ''' InitControl
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub InitControl()
            'ラベルの末尾に"*"のマークをつける
            Me.lblTitleAbbrNo.Text = Me.lblTitleAbbrNo.Text & "*"
        End Sub

#End Region

#Region "コントロールの出し入れ"

        ''' <summary>
        ''' オブジェクトをコントロールに出す。
        ''' </summary>
        ''' <param name="objAddressInfo">付帯情報</param>
        ''' <param name="objParameterInfo">パラメータ情報</param>
        ''' <param name="objDeviceInfo">デバイス情報</param>
        ''' <param name="enmSendGroupType">送信するグループタイプ</param>
        ''' <param name="enmTargetModelType">対象のモデルタイプ</param>
        ''' <remarks></remarks>
        Public Sub ObjectToGUI( _
         ByVal objAddressInfo As DataObjectV401.Device.Address.Parameter.CAddressInfo, _
         ByVal objParameterInfo As DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.CParameterInfo, _
         ByVal objDeviceInfo As DataObjectV401.CDevice, _
         ByVal enmSendGroupType As SendGroupType, _
         ByVal enmTargetModelType As TargetModelType)

            'パラメータ情報をセット
            Me.mySelectAbbrNo = objAddressInfo.DispAbbrNo
            Me.myParameterInfo = objParameterInfo
            Me.myDeviceInfo = objDeviceInfo
            ' All later lookups in this control go through the result of Copy() rather than the
            ' device's collection directly.
            Me.myAbbrCollection = Me.myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()

            ' The rows are built before DispData refreshes the labels and moves focus to the
            ' browse button.
            Call Me.CreateListView(enmSendGroupType, enmTargetModelType)
            Call Me.DispData()
        End Sub

        ''' <summary>
        ''' コントロールの内容をオブジェクトに入れる。
        ''' </summary>
        ''' <param name="objAddressInfo">付帯情報</param>
        ''' <remarks></remarks>
        Public Sub GUIToObject(ByRef objAddressInfo As DataObjectV401.Device.Address.Parameter.CAddressInfo)
            Dim objAbbr As DataObjectV401.Device.Address.CAbbr

            'プロパティに選択された短縮Noをsetする。
            objAddressInfo.AbbrNo = Me.mySelectAbbrNo
            ' AbbrNo first receives the displayed number itself, so if no entry matches, that
            ' string is written unchanged; otherwise the first matching entry's AbbrNo replaces
            ' it.
            For Each objAbbr In Me.myAbbrCollection
                If objAbbr.DispAbbrNo = Me.mySelectAbbrNo Then
                    objAddressInfo.AbbrNo = objAbbr.AbbrNo
                    Exit For
                End If
            Next
        End Sub
#End Region

#Region "リストビュー関連(共通部)"

        ''' <summary>
        ''' リストビューを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InitListView()
            With Me.myAbbrList
                ' The column order here must match the order of the sub-items added in
                ' CreateListView; the first column shows each item's own blank text.
                Call .Columns.Add(Library.CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
                Call .Columns.Add(Library.CResource.GetResource("ListColumn_DialNo", "", ""), 80, HorizontalAlignment.Left)
                Call .Columns.Add(Library.CResource.GetResource("ListColumn_DialName", "", ""), 200, HorizontalAlignment.Left)
                Call .Columns.Add(Library.CResource.GetResource("ListColumn_SendMode", "", ""), 120, HorizontalAlignment.Left)
                ' A width of -2 makes WinForms size the last column to its header text.
                Call .Columns.Add(Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left)
            End With

        End Sub

        ''' <summary>
        ''' リストビューを作り直す
        ''' </summary>
        ''' <param name="enmSendGroupType">送信するグループタイプ</param>
        ''' <param name="enmTargetModelType">対象のモデルタイプ</param>
        ''' <remarks></remarks>
        Private Sub CreateListView(ByVal enmSendGroupType As SendGroupType, ByVal enmTargetModelType As TargetModelType)
            Dim selectIndex As Integer = -1
            Dim listIndex As Integer = 0
            Dim objItem As System.Windows.Forms.ListViewItem
            Dim objAbbr As DataObjectV401.Device.Address.CAbbr

            With Me.myAbbrList
                ' BeginUpdate and EndUpdate bracket the rebuild so the list repaints once rather
                ' than once per row.
                .BeginUpdate()

                '全てのアイテムを削除
                .Items.Clear()

                '並び替えを無くす。
                .ListViewItemSorter = Nothing

                'リストビューを作る
                For Each objAbbr In Me.myAbbrCollection
                    ' Only entries that pass IsView for the given group and model types get a row.
                    If Me.IsView(objAbbr, enmSendGroupType, enmTargetModelType) = True Then
                        '共通表示
                        objItem = .Items.Add("")

                        ' These four sub-items fill the number, name, send mode and address
                        ' columns, in that order.
                        With objItem
                            Call .SubItems.Add(objAbbr.DispAbbrNo)
                            Call .SubItems.Add(objAbbr.Name)
                            Call .SubItems.Add(Me.myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                            Call .SubItems.Add(Me.myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
                            ' The row shows the displayed number, but Tag keeps the entry's
                            ' AbbrNo.
                            .Tag = objAbbr.AbbrNo
                        End With

                        listIndex += 1
                    End If
                Next
                Call .EndUpdate()
            End With

        End Sub

        ''' <summary>
        ''' 表示するかどうか
        ''' </summary>
        ''' <param name="objAbbr"></param>
        ''' <param name="enmSendGroupType"></param>
        ''' <param name="enmTargetModelType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsView(ByVal objAbbr As DataObjectV401.Device.Address.CAbbr, ByVal enmSendGroupType As SendGroupType, ByVal enmTargetModelType As TargetModelType) As Boolean
            ' An entry that is not in use is never listed.
            If objAbbr.IsEntry() = True Then
                '空ではない

                Select Case objAbbr.WhatIsMySendMode()
                    ' These five send modes are always listed; they fall through to Return True.
                    Case CEnumDefine.SendModeType.Email, _
                         CEnumDefine.SendModeType.Fax, _
                         CEnumDefine.SendModeType.Ifax, _
                         CEnumDefine.SendModeType.FTP, _
                         CEnumDefine.SendModeType.SMB
                        '共通表示

                    Case CEnumDefine.SendModeType.IPAddressFax
                        ' IP-address fax entries are listed only when the parameter info reports
                        ' that this device supports them.
                        If Me.myParameterInfo.IsSupportIPAddressFax(Me.myDeviceInfo) = False Then GoTo NOT_VIEW


                    ' SIP fax entries follow the same device support check.
                    Case CEnumDefine.SendModeType.SipFax
                        If Me.myParameterInfo.IsSupportSipFax(Me.myDeviceInfo) = False Then GoTo NOT_VIEW

                    ' WebDAV entries follow the same device support check.
                    Case CEnumDefine.SendModeType.WEBDAV
                        '表示されればよいので、ここでTrueを返す。
                        If Me.myParameterInfo.IsSupportWebDAV(Me.myDeviceInfo) = False Then GoTo NOT_VIEW

                    ' Any send mode not named above is hidden.
                    Case Else
                        Return False

                End Select

            Else
                Return False
            End If

            Return True

NOT_VIEW:
            ' In a Boolean function, Return Nothing yields False, so every jump to NOT_VIEW hides
            ' the entry.
            Return Nothing
        End Function

#End Region

#Region "データ表示(共通部)"

        ''' <summary>
        ''' DispData()
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub DispData()
            Dim objAbbr As DataObjectV401.Device.Address.CAbbr

            '項目のクリア
            Me.lblAbbrNo.Text = ""
            Me.lblAbbrName.Text = ""
            Me.lblSendMode.Text = ""
            Me.lblAddress.Text = ""
            ' Every label is reset first, so when no entry matches the selection the control shows
            ' blanks and the no-entry icon instead of the previous entry.
            Me.lblSendModeImage.ImageIndex = Me.ctlIconList.ImageIndexNoEntry

            ' The first entry whose displayed number equals the selection supplies all label
            ' values.
            For Each objAbbr In Me.myAbbrCollection
                If objAbbr.DispAbbrNo = Me.mySelectAbbrNo Then
                    '該当
                    'データ表示

                    Me.lblAbbrNo.Text = objAbbr.DispAbbrNo
                    Me.lblAbbrName.Text = objAbbr.Name
                    Me.lblSendMode.Text = Me.myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
                    Me.lblAddress.Text = Me.myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
                    ' The icon is chosen from the entry itself by
                    ' UCtlIconListAddress.GetImageIndex.
                    Me.lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)
                    Exit For
                End If
            Next

            ' Focus ends on the browse button after each refresh, including the one at the end of
            ' ObjectToGUI.
            Me.btnBrowse_AcsD.Focus()
        End Sub

#End Region

#Region "リストから選択"

        ''' <summary>
        ''' btnBrowse_AcsD_Click
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click

            '短縮一覧を起動する
            With New FSelectList(Me.ParentForm, Me.myParameterInfo, Me.myDeviceInfo, Me.myAbbrList, "TreeItem_AddressSetting", FSelectList.DataType.SelectDial)

                ' The dialog opens with the current displayed number preselected.
                .SelectedID = Me.mySelectAbbrNo

                If .ShowDialog() = DialogResult.OK Then
                    ' The selection changes only on OK; any other result leaves the previous
                    ' selection and labels as they were.
                    Me.mySelectAbbrNo = .SelectedID

                    Call Me.DispData()
                End If
                ' The dialog is disposed explicitly because ShowDialog does not dispose a modal
                ' form when it closes.
                .Dispose()
            End With
        End Sub

#End Region


    End Class
End Namespace
