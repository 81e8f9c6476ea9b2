' A Windows Forms control that shows one device's details in three list views: basic information,
' last access and current status. The constructor passes the management info, device and parameter
' info to the base view, creates the designer controls, then styles the three lists and sets their
' columns from the column settings in the parameter info. The status group caption is stamped with
' the time the control is built. The lists are filled by updateDisplay on Load, and again by
' Refrash after it empties them. The helpers add a last-access cell to a row and map printer or
' scanner status values to status icon indexes.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' 入出力装置情報表示コントロール
''' </summary>
''' <remarks></remarks>
Public Class MfpDeviceInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <param name="_ParameterInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV62.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        ' The order matters: myInit uses lstDeviceBasicInfo, lstLastAccess, lstDeviceStatus and
        ' grpDeviceStatus, which InitializeComponent creates, so moving myInit earlier would fail
        ' on those controls.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理は、InitializeComponent() 呼び出しの後で行ってください。
        myInit()

    End Sub


    ''' <summary>
    '''  初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        ' コントロールスタイル設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

        '一覧スタイル設定
        CFormUtility.SetListViewStyle(Me.lstDeviceBasicInfo, Nothing, Nothing, False)
        ' All three lists get the same style with the same arguments, so they look alike.
        CFormUtility.SetListViewStyle(Me.lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(Me.lstDeviceStatus, Nothing, Nothing, False)

        'ListView初期化(カラム設定・クリア)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, lstDeviceBasicInfo)
        ' Each list takes its columns from its own column setting in the parameter info, and this
        ' happens before any rows are added, so the cells added later line up with these columns.
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, lstLastAccess)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, lstDeviceStatus)

        '現在のステータス情報は取得日時を表示する
        grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), _
                                                DateTime.Now().ToString())

    End Sub


    ''' <summary>
    ''' Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpDeviceInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'コントロール初期表示
        updateDisplay()

    End Sub


    ''' <summary>
    ''' 最終アクセス時間を一覧に登録する（一覧ヘッダ「最終アクセス時間」に登録される）
    ''' アクセス時間情報がなければ「未使用」と登録する
    ''' </summary>
    ''' <param name="config"></param>
    ''' <remarks></remarks>
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig)

        ' IsNoAccess is checked before LastAccessDate is read, so a device with no recorded access
        ' never has its date formatted. Either branch adds exactly one sub-item, which keeps the
        ' row aligned with the last-access column.
        If config.IsNoAccess() Then
            'アクセス時間情報がない場合は「未使用」を設定
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", ""))
        Else
            'アクセス時間があれば、日時を設定
            targetItem.SubItems.Add(config.LastAccessDate.ToString())
        End If
        
    End Sub


    ''' <summary>
    ''' ステータスアイコンのインデックスを取得
    ''' </summary>
    ''' <param name="currentStatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus) As Integer
        ' Returns a position in imgStatus, the StateImageList of lstDeviceStatus. Reordering the
        ' images in that resource changes which icon each status shows. Unknown, ready, caution
        ' and attention share index 0, not ready (disconnected) alone uses 1, and the two errors
        ' and fatal use 2.
        Select Case currentStatus
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Unknown
                Return 0
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Ready
                Return 0
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error1
                Return 2
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error2
                Return 2
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Fatal
                Return 2
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Caution
                Return 0
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.NotReady
                Return 1
            Case DataObjectV62.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Attention
                Return 0
            ' Any status not listed above, including any value added to the enum later, gets index
            ' 0, the same icon as Ready.
            Case Else
                Return 0
        End Select
    End Function


    ''' <summary>
    ''' ステータスアイコンのインデックスを取得
    ''' </summary>
    ''' <param name="currentStatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus) As Integer
        ' Gives each scanner status the same index as the printer overload gives the same-named
        ' status: Error1, Error2 and Fatal give 2, NotReady gives 1, and all others give 0.
        ' Printers and scanners therefore share the same icons in imgStatus, and the two overloads
        ' must be changed together.
        Select Case currentStatus
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Unknown
                Return 0
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Ready
                Return 0
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error1
                Return 2
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error2
                Return 2
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Fatal
                Return 2
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Caution
                Return 0
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.NotReady
                Return 1
            Case DataObjectV62.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Attention
                Return 0
            ' As with printers, an unlisted scanner status falls back to index 0.
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' 表示内容を更新する
    ''' ※既存の一覧は初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()
        'ListView初期化(クリア)
        lstDeviceBasicInfo.Items.Clear()
        ' All three lists are emptied so that updateDisplay starts from empty lists, as on the
        ' first Load. Refrash itself does not change the grpDeviceStatus caption, so the time
        ' shown there stays the time set in myInit.
        lstLastAccess.Items.Clear()
        lstDeviceStatus.Items.Clear()

        'コントロール初期表示
        updateDisplay()

    End Sub

End Class
End Namespace
