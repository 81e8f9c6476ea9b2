' Shows a device's basic information, last access and current status in three list views inside a
' child view derived from AbstractMfpView. The constructor passes the device and parameter objects
' to the base class, builds the controls, then styles the lists and orders their columns from the
' parameter settings. Loading the form and calling Refrash both end in updateDisplay, and Refrash
' first empties the lists and re-stamps the status heading. The two getIconIndex overloads turn a
' printer or scanner status into an image index of 0, 1 or 2.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.Status

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' Builds on AbstractMfpView, whose m_ParameterInfo supplies the column settings used in myInit.
''' </summary>
Public Class MfpDeviceInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' パラメータ付コンストラクタ(ComponentView用)
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
    ''' <param name="_DeviceInfo">デバイス情報</param>
    ''' <param name="_ParameterInfo">パラメータ管理情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()
        ' Must follow InitializeComponent, because myInit styles and reorders list views and sets
        ' a group box heading that InitializeComponent creates.
        myInit()

    End Sub

    '--------------------------------------------------------------------------------------------------
    Private Sub myInit()
        '共通スタイル設定
        Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        ' All three lists get the same style call with the same arguments, so a change here should
        ' usually be repeated for the other two.
        Library.CFormUtility.SetListViewStyle(lstDeviceBasicInfo, Nothing, Nothing, False)
        Library.CFormUtility.SetListViewStyle(lstLastAccess, Nothing, Nothing, False)
        Library.CFormUtility.SetListViewStyle(lstDeviceStatus, Nothing, Nothing, False)
        '表示リストの順番を並べ変える
        Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, lstDeviceBasicInfo)
        ' Each list takes its column order from its own parameter setting, so the last-access and
        ' status lists can be reordered independently.
        Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, lstLastAccess)
        Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, lstDeviceStatus)
        '現在のステータスの表示
        grpDeviceStatus.Text = String.Format(Library.CResource.GetResource("Message_DeviceCurrentStatus", "", ""), _
                                             System.DateTime.Now.ToString)
    End Sub

    ''' <summary>
    ''' The status heading timestamp comes from construction time, not load time; only Refrash
    ''' renews it.
    ''' </summary>
    Private Sub MfpDeviceInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '表示
        updateDisplay()
    End Sub

    '-----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' アクセスログに記録されていた時刻をListViewItemに設定する
    ''' </summary>
    ''' <param name="targetItem"></param>
    ''' <param name="config"></param>
    ''' <remarks></remarks>
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)
        '未接続だったら「未接続」と表示する
        If config.IsNoAccess Then
            'Yes ⇒ 「未接続」と表示
            targetItem.SubItems.Add(Library.CResource.GetResource("Message_NoAccess", "", ""))
        Else
            '時刻を文字列として追加する
            targetItem.SubItems.Add(config.LastAccessDate.ToString)
        End If
    End Sub

    ''' <summary>
    ''' デバイスステータスに対応するStatusImageを返します。
    ''' </summary>
    ''' <param name="currentStatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As CPrinterStatus.EDevicePrinterStatus) As Integer
        ' Only three indexes are returned: Caution gives 1; NotReady, Error1 and Error2 give 2;
        ' Attention, Fatal, Unknown, READY and any other value give 0. For example, Error2 returns
        ' 2.
        Select Case currentStatus
            Case CPrinterStatus.EDevicePrinterStatus.Attention '// Ａ／Ｄモジュールカバー　開放中
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Fatal '// ＡＤＦカバー　開放中
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.NotReady '// 初期化中
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Error1 '// カバー開放でオフライン中
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Error2 '// エラーによるオフライン
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Unknown '// 正常
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Caution '// 警告
                Return 1
            Case CPrinterStatus.EDevicePrinterStatus.READY '// レディー
                Return 0
            Case Else '// 上記に該当しない
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' デバイスステータスに対応するStatusImageを返します。
    ''' </summary>
    ''' <param name="currentStatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As CScannerStatus.EDeviceScannerStatus) As Integer
        'ここでswitch〜case!
        Select Case currentStatus
            ' Uses the same mapping as the printer overload, so Caution returns 1, Error1 returns
            ' 2 and READY returns 0. A change to one overload usually needs the same change in the
            ' other.
            Case CScannerStatus.EDeviceScannerStatus.Attention ' ＡＤＦカバーオープン
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Fatal ' ＡＤＦカバーオープン
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.NotReady ' 初期中
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Error1 ' カバーオープン
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Error2 ' エラーによるオフライン
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Unknown ' 正常
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Caution ' 警告
                Return 1
            Case CScannerStatus.EDeviceScannerStatus.READY ' レディ
                Return 0
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' 再表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()
        'リストのクリア
        lstDeviceBasicInfo.Items.Clear()
        ' All three lists are emptied before updateDisplay runs, so the display is rebuilt from
        ' empty lists on each refresh.
        lstLastAccess.Items.Clear()
        lstDeviceStatus.Items.Clear()
        ' The heading shows the refresh time, which is the same format used in myInit.
        grpDeviceStatus.Text = String.Format(Library.CResource.GetResource("Message_DeviceCurrentStatus", "", ""), _
                                             System.DateTime.Now.ToString)
        '表示
        updateDisplay()
    End Sub
End Class
End Namespace
