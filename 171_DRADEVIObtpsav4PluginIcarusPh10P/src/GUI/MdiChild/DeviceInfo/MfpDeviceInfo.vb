' Shows information about a multifunction device in a form derived from AbstractMfpView, using
' three list views and a status group box. The constructor passes the management, device and
' parameter objects to the base, builds the designer controls, then myInit styles the lists and
' resets their columns from the parameter info. Load and Refrash both finish by calling
' updateDisplay. Refrash first empties the lists and re-stamps the status title. getIconIndex and
' SetAccessTime turn printer or scanner status and load configuration into icon indexes and list
' sub-items.
Imports DRADEVIO.bt.psa.v2.Plugin.PluginInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Status.CPrinterStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Status.CScannerStatus


Namespace GUI.MdiChild.DeviceInfo
Partial Public Class MfpDeviceInfo
    Inherits AbstractMfpView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
       ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

    ''' <summary>
    ''' Must run after InitializeComponent, because the list views, group box and tooltip it styles
    ''' are created there.
    ''' </summary>
    Private Sub myInit()

        ' コントロールにスタイルを適用
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetListViewStyle(lstDeviceBasicInfo, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstDeviceStatus, Nothing, Nothing, False)

        ' ListView列幅をリセット
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, lstDeviceBasicInfo)
        ' Each list gets its columns from its own column setting in m_ParameterInfo: basic info,
        ' last access and status.
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, lstLastAccess)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, lstDeviceStatus)
        ' The time is stamped here at construction, and Refrash stamps it again.
        grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())

    End Sub

    Private Sub MfpDeviceInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        updateDisplay()

    End Sub


    ''' <summary>
    ''' Adds exactly one sub-item, so the text lands in the column after the item's existing
    ''' sub-items. A no-access config gets the localized message instead of a date.
    ''' </summary>
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)

        If config.IsNoAccess() Then
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", ""))
        Else
            targetItem.SubItems.Add(config.LastAccessDate.ToString())
        End If

    End Sub

    Private Function getIconIndex(ByVal currentStatus As EDevicePrinterStatus) As Integer

        ' Caution gives 1. Fatal, Error1 and Attention give 2. Ready, NotReady, Error2, Unknown
        ' and any unlisted value give 0. For example, Attention returns 2.
        Select Case currentStatus

            Case EDevicePrinterStatus.Ready
                Return 0
            Case EDevicePrinterStatus.NotReady
                Return 0
            Case EDevicePrinterStatus.Fatal
                Return 2
            Case EDevicePrinterStatus.Error1
                Return 2
            Case EDevicePrinterStatus.Attention
                Return 2
            Case EDevicePrinterStatus.Error2
                Return 0
            Case EDevicePrinterStatus.Caution
                Return 1
            Case EDevicePrinterStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select

    End Function

    Private Function getIconIndex(ByVal currentStatus As EDeviceScannerStatus) As Integer

        ' Uses the same mapping as the printer overload, so a scanner in Caution also returns 1.
        Select Case currentStatus

            Case EDeviceScannerStatus.Ready
                Return 0
            Case EDeviceScannerStatus.NotReady
                Return 0
            Case EDeviceScannerStatus.Fatal
                Return 2
            Case EDeviceScannerStatus.Error1
                Return 2
            Case EDeviceScannerStatus.Attention
                Return 2
            Case EDeviceScannerStatus.Error2
                Return 0
            Case EDeviceScannerStatus.Caution
                Return 1
            Case EDeviceScannerStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select

    End Function

    '----------------------------------------------------------------------
    '　機能：キャッシュファイルの最新情報を更新

    Public Sub Refrash()

        ' 一度クリアする
        lstDeviceBasicInfo.Items.Clear()
        ' Clearing all three lists before updateDisplay means each refresh starts from empty
        ' lists.
        lstLastAccess.Items.Clear()
        lstDeviceStatus.Items.Clear()
        grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())

        ' Does the same final step as the Load handler.
        updateDisplay()

    End Sub

End Class
End Namespace
