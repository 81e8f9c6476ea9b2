' A user control for picking one speed-dial entry for an address setting and showing its number,
' name, send mode, address and icon. ObjectToGUI must run first: it stores the parameter and
' device info, takes a copy of the device's speed-dial collection, fills a ListView with the
' entries that may be shown, and displays the current choice. The browse button hands that
' ListView to an FSelectList dialog, and an OK result replaces the selection and refreshes the
' labels. GUIToObject then turns the chosen display number back into the entry's AbbrNo.
#If AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Address
#End If

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectDial
    Inherits System.Windows.Forms.UserControl

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化情報をこのコントロールに記憶しておく
        myInit()

    End Sub 'New

#End Region

#Region " メンバー変数定義 "
    ''' <summary>
    ''' Holds the display number (DispAbbrNo) of the chosen entry, not its AbbrNo. An empty string
    ''' means nothing has been chosen yet.
    ''' </summary>
    Private mySelectAbbrNo As String
    Private myDeviceInfo As CDevice
    Private myParameterInfo As CParameterInfo
    Private myAbbrCollection As CAbbrCollection
    ''' <summary>
    ''' Built in code rather than by the designer. It serves only as the list of choices handed to
    ''' FSelectList.
    ''' </summary>
    Private myAbbrList As System.Windows.Forms.ListView
#End Region

#Region " メソッド定義 "
    '/// <summary>
    '/// 初期化
    '/// </summary>
    '/// <remarks></remarks>
    Private Sub myInit()
        ' The send-mode label takes its images from the shared icon list, so the ImageIndex values
        ' set in DispData index into that list.
        lblSendModeImage.ImageList = Me.ctlIconList.Items
        mySelectAbbrNo = ""
        myAbbrList = New System.Windows.Forms.ListView()
        '画面にデータを表示する機能
        InitListView()
    End Sub 'myInit

    '/// <summary>
    '/// コントロールを初期化する
    '/// </summary>
    '/// <remarks>
    '/// デバイスの機能、パラメータなどから、初期化する
    '/// </remarks>
    Public Sub InitControl()
        ' Appends to whatever text the label already has, so each extra call adds another
        ' asterisk.
        lblTitleAbbrNo.Text = lblTitleAbbrNo.Text & "*"

    End Sub 'InitControl

#End Region

#Region "■GUI、DataConteiner変換用メソッド定義"

    '/// <summary>
    '/// GUIコントロールに値を設定する
    '/// </summary>
    '/// <param name="objAddressInfo">インスタンス</param>
    '/// <remarks></remarks>
    Public Sub ObjectToGUI(ByVal objAddressInfo As CAddressInfo, _
                           ByVal objParameterInfo As CParameterInfo, _
                           ByVal objDeviceInfo As CDevice, _
                           ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                           ByVal enmTargetModelType As CEnumDefine.TargetModelType)
        ' The selection is seeded with the display number, because DispData, GUIToObject and the
        ' dialog all match on DispAbbrNo.
        mySelectAbbrNo = objAddressInfo.DispAbbrNo
        myParameterInfo = objParameterInfo
        myDeviceInfo = objDeviceInfo
        ' Requires DeviceData.Address to be set on the device. Every later lookup in this control
        ' reads this copy rather than the device's own collection.
        myAbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()
        ' The list is built before DispData runs. Both depend on the fields set just above.
        CreateListView(enmSendGroupType, enmTargetModelType)
        DispData()
    End Sub

    Public Sub GUIToObject(ByRef objAddressInfo As CAddressInfo)
        ' Fallback: if no entry has a matching display number, the display number itself is
        ' written as AbbrNo. For example, an empty selection writes an empty AbbrNo.
        objAddressInfo.AbbrNo = mySelectAbbrNo
        ' The first entry whose display number matches wins, and its internal AbbrNo replaces the
        ' fallback.
        For Each objAbbr As CAbbr In myAbbrCollection
            If objAbbr.DispAbbrNo = mySelectAbbrNo Then
                objAddressInfo.AbbrNo = objAbbr.AbbrNo
                Exit For
            End If
        Next
    End Sub

    Private Sub InitListView()
        With myAbbrList
            .Columns.Add(CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
            .Columns.Add(CResource.GetResource("ListColumn_DialNo", "", ""), 80, HorizontalAlignment.Left)
            .Columns.Add(CResource.GetResource("ListColumn_DialName", "", ""), 200, HorizontalAlignment.Left)

            .Columns.Add(CResource.GetResource("ListColumn_SendMode", "", ""), 120, HorizontalAlignment.Left)
            ' A width of -2 makes WinForms size this last column to its content and let it take up
            ' the remaining width.
            .Columns.Add(CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left)
        End With
    End Sub

    Private Sub CreateListView(ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                               ByVal enmTargetModelType As CEnumDefine.TargetModelType)

        Dim itemCount As Integer = -1
        Dim idx As Integer = 0

        With myAbbrList
            .BeginUpdate()
            .Items.Clear()
            ' Clearing the sorter keeps the rows in the same order as the collection.
            .ListViewItemSorter = Nothing

            For Each objAbbr As CAbbr In myAbbrCollection
                '表示可能な場合のみ、表示をする
                If IsView(objAbbr, enmSendGroupType, enmTargetModelType) Then
                    ' The first column ("Select") stays empty. Tag carries the internal AbbrNo,
                    ' while the second column shows the display number.
                    Dim wkListViewItem As ListViewItem = .Items.Add("")
                    With wkListViewItem
                        .SubItems.Add(objAbbr.DispAbbrNo)
                        .SubItems.Add(objAbbr.Name)
                        .SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                        .SubItems.Add(myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
                        .Tag = objAbbr.AbbrNo
                    End With
                    idx += 1
                End If
            Next

            .EndUpdate()
        End With
    End Sub

    Private Function IsView(ByVal objAbbr As CAbbr, _
                            ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                            ByVal enmTargetModelType As CEnumDefine.TargetModelType) As Boolean
        ' Entries that are not registered are always hidden. Among registered ones, eight send
        ' modes always show, IP-address fax, SIP fax and the WebDAV check depend on device
        ' support, and any other mode is hidden.
        If objAbbr.IsEntry Then
            Select Case objAbbr.WhatIsMySendMode
                Case CEnumDefine.SendModeType.Smb
                    Return True
                Case CEnumDefine.SendModeType.FTP
                    Return True
                Case CEnumDefine.SendModeType.WebDav
                    Return True
                Case CEnumDefine.SendModeType.Fax
                    Return True
                Case CEnumDefine.SendModeType.Box
                    Return True
                Case CEnumDefine.SendModeType.BoxBody
                    Return True
                Case CEnumDefine.SendModeType.UniversalSend
                    Return True
                Case CEnumDefine.SendModeType.Ifax
                    Return True
                Case CEnumDefine.SendModeType.IPAddressFax
                    If myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) Then
                        Return True
                    Else
                        Return False
                    End If
                Case CEnumDefine.SendModeType.SipFax
                    If myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
                        Return True
                    Else
                        Return False
                    End If
                Case CEnumDefine.SendModeType.WebDAV
                    If myParameterInfo.IsSupportWebDAV(myDeviceInfo) Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        Else
            Return False
        End If
    End Function

    '/// <summary>
    '/// GUI表示
    '/// </summary>
    '/// <remarks></remarks>
    Private Sub DispData()
        ' Everything is cleared first, so a selection matching no entry (for example "") leaves
        ' blank labels and the no-entry icon.
        lblAbbrNo.Text = ""
        lblAbbrName.Text = ""
        lblSendMode.Text = ""
        lblAddress.Text = ""
        lblSendModeImage.ImageIndex = Me.ctlIconList.ImageIndexNoEntry
        For Each objAbbr As CAbbr In myAbbrCollection
            If objAbbr.DispAbbrNo = mySelectAbbrNo Then
                lblAbbrNo.Text = objAbbr.DispAbbrNo
                lblAbbrName.Text = objAbbr.Name
                lblSendMode.Text = myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
                lblAddress.Text = myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)

                lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)

                Exit For
            End If
        Next
        ' Focus goes back to the browse button after every refresh.
        btnBrowse_AcsD.Focus()

    End Sub

    Private Sub btnBrowse_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
        ' Using disposes the dialog when the handler ends, whatever the dialog result.
        Using destinationSearchForm As FSelectList = New FSelectList(Me.ParentForm, _
                                                             myParameterInfo, _
                                                             myDeviceInfo, _
                                                             myAbbrList, _
                                                             "TreeItem_AddressSetting", _
                                                             FSelectList.DataType.SelectDial)
        With destinationSearchForm
            .SelectedID = mySelectAbbrNo
            ' Only OK changes the selection. Cancel leaves both mySelectAbbrNo and the labels as
            ' they were.
            If (.ShowDialog = DialogResult.OK) Then
                ' The returned ID is stored as a display number, since DispData compares it with
                ' DispAbbrNo.
                mySelectAbbrNo = .SelectedID

                DispData()
            End If
        End With
        End Using
    End Sub

#End Region

End Class
End Namespace
