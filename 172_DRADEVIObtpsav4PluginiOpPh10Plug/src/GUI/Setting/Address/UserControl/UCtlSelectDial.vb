' A user control that shows one chosen speed-dial entry and lets the user pick another.
' ObjectToGUI must run first: it stores the chosen display number, the parameter and device
' objects and the entry collection, fills a ListView built in code with the entries that may be
' shown, and fills the labels. The browse button hands that ListView to an FSelectList dialog and,
' on OK, takes its SelectedID as the new display number and redraws. GUIToObject then turns that
' display number back into the entry's AbbrNo; calling it before ObjectToGUI fails on the unset
' collection.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace GUI.Setting.Address.UserControl
    Public Class UCtlSelectDial

#Region "フィールド定義"
        ''' <summary>
        ''' Holds the display number (DispAbbrNo) of the chosen entry, not its AbbrNo; DispData and
        ''' GUIToObject find entries by comparing against it, and the first match in the collection
        ''' wins.
        ''' </summary>
        Private mySelectAbbrNo As String
        Private myDeviceInfo As DataObjectV40.CDevice
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' Filled by ObjectToGUI from AbbrCollection.Copy; the list, the labels and GUIToObject all
        ''' read this field instead of the device data.
        ''' </summary>
        Private myAbbrCollection As DataObjectV40.Device.Address.CAbbrCollection
        ''' <summary>
        ''' Built in code rather than by the designer; in this control it only serves as the item
        ''' source handed to FSelectList.
        ''' </summary>
        Private myAbbrList As ListView
#End Region

#Region "コンストラクタ／デストラクタ"
        Public Sub New()
            MyBase.New()

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub
#End Region

#Region "初期化"
        ''' <summary>
        ''' 画面構成を作成する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub myInit()
            '宛先種別のアイコン画像を設定する
            Me.lblSendModeImage.ImageList = Me.ctlIconList.Items

            '短縮番号
            Me.mySelectAbbrNo = ""

            ' The columns are added once here, and CreateListView clears only the items, so
            ' calling ObjectToGUI again does not duplicate the columns.
            Me.myAbbrList = New ListView
            InitListView()
        End Sub
        ''' <summary>
        ''' 設定項目の初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub InitControl()
            '"*"を付ける
            Me.lblTitleAbbrNo.Text = Me.lblTitleAbbrNo.Text & "*"
        End Sub
        ''' <summary>
        ''' オブジェクトに設定されている内容をＧＵＩに設定する
        ''' </summary>
        ''' <param name="objAddressInfo"></param>
        ''' <remarks></remarks>
        Public Sub ObjectToGUI(ByVal objAddressInfo As DataObjectV40.Device.Address.Parameter.CAddressInfo _
                             , ByVal objParameterInfo As CParameterInfo _
                             , ByVal objDeviceInfo As DataObjectV40.CDevice _
                             , ByVal enmSendGroupType As DataObjectV40.Device.Common.CEnumDefine.SendGroupType _
                             , ByVal enmTargetModelType As DataObjectV40.Device.Common.CEnumDefine.TargetModelType)
            ' Each call replaces every stored value, so ObjectToGUI can be run again to reload the
            ' control for another address.
            Me.mySelectAbbrNo = objAddressInfo.DispAbbrNo
            Me.myParameterInfo = objParameterInfo
            Me.myDeviceInfo = objDeviceInfo

            ' The device's address data is dereferenced here, so objDeviceInfo and its
            ' DeviceData.Address must not be Nothing.
            Me.myAbbrCollection = Me.myDeviceInfo.DeviceData.Address.AbbrCollection.Copy

            '一覧作成
            CreateListView(enmSendGroupType, enmTargetModelType)

            'データ表示
            DispData()
        End Sub
        ''' <summary>
        ''' 設定項目に設定されている内容をオブジェクトに設定する
        ''' </summary>
        ''' <param name="objAddressInfo"></param>
        ''' <remarks></remarks>
        Public Sub GUIToObject(ByRef objAddressInfo As DataObjectV40.Device.Address.Parameter.CAddressInfo)
            ' This writes the AbbrNo of the entry whose display number is stored, which stays the
            ' value from ObjectToGUI unless a dialog was confirmed with OK.
            objAddressInfo.AbbrNo = Me.mySelectAbbrNo
            ' Example: if the stored display number is "005" and the entry showing "005" has
            ' AbbrNo "4", then "4" is written; if no entry matches, the display number assigned
            ' above is left in place.
            For Each objAbbr As DataObjectV40.Device.Address.CAbbr In Me.myAbbrCollection
                If objAbbr.DispAbbrNo = Me.mySelectAbbrNo Then
                    objAddressInfo.AbbrNo = objAbbr.AbbrNo
                    Exit For
                End If
            Next
        End Sub
        ''' <summary>
        ''' リストビュー初期化
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InitListView()
            With Me.myAbbrList
                ' Each row is added with an empty caption, so this first column stays blank and
                ' the entry data start at the second column.
                .Columns.Add(CResource.GetResource("ListColumn_Select"), 80, HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_DialNo"), 80, HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_DialName"), 200, HorizontalAlignment.Left)
                .Columns.Add(CResource.GetResource("ListColumn_SendMode"), 120, HorizontalAlignment.Left)
                ' A width of -2 makes WinForms size this column automatically, and as the last
                ' column it takes the remaining width.
                .Columns.Add(CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left)
            End With
        End Sub
#End Region

#Region "リストビュー関連"
        ''' <summary>
        ''' リストビュー作成
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub CreateListView(ByVal enmSendGroupType As DataObjectV40.Device.Common.CEnumDefine.SendGroupType _
                                 , ByVal enmTargetModelType As DataObjectV40.Device.Common.CEnumDefine.TargetModelType)
            Dim iSelect As Integer = -1
            Dim iCount As Integer = 0

            With Me.myAbbrList
                Dim objAddItem As ListViewItem

                ' BeginUpdate and EndUpdate hold back redrawing while the rows are added, and
                ' clearing the sorter keeps the rows in collection order.
                .BeginUpdate()
                .Items.Clear()
                .ListViewItemSorter = Nothing

                For Each objSource As DataObjectV40.Device.Address.CAbbr In Me.myAbbrCollection
                    '条件に一致しているものだけリストにセットする
                    If IsView(objSource, enmSendGroupType, enmTargetModelType) = True Then
                        With .Items
                            objAddItem = .Add("")
                            With objAddItem
                                ' Each row shows DispAbbrNo while its Tag carries AbbrNo, so every
                                ' row holds both numbers this control converts between.
                                .SubItems.Add(objSource.DispAbbrNo)
                                .SubItems.Add(objSource.Name)
                                .SubItems.Add(Me.myParameterInfo.GetSendModeNameSpeedDial(objSource.SendConfiguration.AddressInfo.SendMode))
                                .SubItems.Add(Me.myParameterInfo.GetAddressPhone(objSource.SendConfiguration.AddressInfo))

                                '短縮番号をセットする
                                .Tag = objSource.AbbrNo
                            End With
                        End With

                        iCount += 1
                    End If
                Next
                .EndUpdate()
            End With
        End Sub
        ''' <summary>
        ''' リストに表示する項目かチェック
        ''' </summary>
        ''' <param name="objAbbr"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsView(ByVal objAbbr As DataObjectV40.Device.Address.CAbbr _
                             , ByVal enmSendGroupType As DataObjectV40.Device.Common.CEnumDefine.SendGroupType _
                             , ByVal enmTargetModelType As DataObjectV40.Device.Common.CEnumDefine.TargetModelType) As Boolean
            ' Entries that are not registered are never listed. Email, SMB, FTP and box entries
            ' are always listed. IP-address fax, SIP fax and WebDAV entries are listed only when
            ' the parameter info reports device support, and any other send mode falls through to
            ' False.
            If objAbbr.IsEntry = True Then
                Select Case objAbbr.WhatIsMySendMode
                    Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.Email _
                      , DataObjectV40.Device.Common.CEnumDefine.SendModeType.Smb _
                      , DataObjectV40.Device.Common.CEnumDefine.SendModeType.Ftp _
                      , DataObjectV40.Device.Common.CEnumDefine.SendModeType.Box
                        Return True
                    Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        If Me.myParameterInfo.IsSupportIPAddressFax(Me.myDeviceInfo) = True Then
                            Return True
                        Else
                            ' Exit Select leaves the Select Case, so control reaches the Return
                            ' False below.
                            Exit Select
                        End If
                    Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.SipFax
                        If Me.myParameterInfo.IsSupportSipFax(Me.myDeviceInfo) = True Then
                            Return True
                        Else
                            Exit Select
                        End If
                    Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.WebDAV
                        If Me.myParameterInfo.IsSupportWebDAV(Me.myDeviceInfo) = True Then
                            Return True
                        Else
                            Exit Select
                        End If
                End Select

            End If
            Return False
        End Function
#End Region

#Region "データ表示"
        ''' <summary>
        ''' データを画面に設定する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub DispData()
            '表示クリア
            Me.lblAbbrNo.Text = ""
            ' The labels and icon are reset first, so a display number that matches no entry gives
            ' a blank no-entry display instead of the previous entry's values.
            Me.lblAbbrName.Text = ""
            Me.lblSendMode.Text = ""
            Me.lblAddress.Text = ""
            Me.lblSendModeImage.ImageIndex = Me.ctlIconList.ImageIndexNoEntry

            For Each objAbbr As DataObjectV40.Device.Address.CAbbr In Me.myAbbrCollection
                ' This is the same first-match lookup by display number as in GUIToObject, so the
                ' labels show the entry whose AbbrNo will be written back.
                If objAbbr.DispAbbrNo = Me.mySelectAbbrNo Then
                    Me.lblAbbrNo.Text = objAbbr.DispAbbrNo
                    Me.lblAbbrName.Text = objAbbr.Name
                    Me.lblSendMode.Text = Me.myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
                    Me.lblAddress.Text = Me.myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo)
                    Me.lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)

                    Exit For
                End If
            Next

            '参照ボタンにフォーカス
            Me.btnBrowse_AcsD.Focus()
        End Sub
#End Region

#Region "イベント"
        ''' <summary>
        ''' 短縮No参照ボタンクリック
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnBrowse_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
            ' The dialog receives the parent form and the filtered ListView, and Using disposes it
            ' whether or not the user confirms.
            Using dlg As FSelectList = New FSelectList(Me.ParentForm, Me.myParameterInfo, Me.myDeviceInfo, Me.myAbbrList, "TreeItem_AddressSetting", FSelectList.DataType.SelectDial)
            With dlg
                ' The dialog starts on the current display number. On any result other than OK,
                ' the selection and labels stay unchanged.
                .SelectedID = Me.mySelectAbbrNo
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.mySelectAbbrNo = .SelectedID
                    ' Redrawing repeats the lookup with the new display number and returns focus
                    ' to the browse button.
                    Me.DispData()
                End If
            End With
            End Using
        End Sub
#End Region

    End Class
End Namespace
