' Shows an MFP device's details in three list views. The constructor hands the management, device
' and parameter objects to the base view, creates the designer controls, then styles the lists,
' sets their columns and captions the status group with the current time. The form's Load event
' and every Refrash call go through updateDisplay, and Refrash first empties all three lists. Two
' getIconIndex overloads turn a printer or scanner status into an image index 0, 1 or 2, and
' SetAccessTime appends a last-access cell to a list row.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace GUI.MdiChild.DeviceInfo
    ''' <summary>
    ''' Builds on AbstractMfpView; m_ParameterInfo, which supplies the column definitions, is read
    ''' here but never assigned in this class.
    ''' </summary>
    Public Class MfpDeviceInfo
        Inherits AbstractMfpView

        ''' -----------------------------------------------------------------------------
        ''' <summary> Creates a new instance of the <see cref="MfpDeviceInfo" /> class. </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_DeviceInfo"></param>
        ''' <param name="_ParameterInfo"></param>
        ''' <history>   2016/08/19	新規作成 </history>
        ''' -----------------------------------------------------------------------------
        Sub New(_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _DeviceInfo As v4.DataObjectV41.CDevice, _ParameterInfo As CParameterInfo)
            ' Construction order matters: the base runs first, then InitializeComponent creates
            ' the controls, and only then can MyInit style them, so MyInit must stay after
            ' InitializeComponent.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化してください。
            MyInit()

        End Sub

        '-----------------------------------------------------------------------------
        ''' <summary> Initializes the controls of this object. </summary>
        ''' <history>   2016/08/19	新規作成 </history>
        '''-----------------------------------------------------------------------------
        Private Sub MyInit()
            ' コントロールにスタイルをセットする
            Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
            ' ListViewにスタイルをセットする
            Library.CFormUtility.SetListViewStyle(Me.lstDeviceBasicInfo, Nothing, Nothing, False)
            ' All three lists get the same style call, with both Nothing arguments and False
            ' passed alike for each.
            Library.CFormUtility.SetListViewStyle(Me.lstLastAccess, Nothing, Nothing, False)
            Library.CFormUtility.SetListViewStyle(Me.lstDeviceStatus, Nothing, Nothing, False)

            ' リストのカラム定義
            Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, Me.lstDeviceBasicInfo)
            ' Each list takes its columns from its own definition in m_ParameterInfo: basic info,
            ' last access and status, in that pairing.
            Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, Me.lstLastAccess)
            Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, Me.lstDeviceStatus)

            ' The caption fills the resource format string with the local time, formatted by
            ' DateTime's default ToString. It is computed once here and Refrash does not touch it,
            ' so it keeps the construction time.
            Me.grpDeviceStatus.Text = String.Format(Library.CResource.GetResource("Message_DeviceCurrentStatus", "", ""),
                                                System.DateTime.Now.ToString)

        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary> Mfps the device information load. </summary>
        ''' <param name="sender">   The sender. </param>
        ''' <param name="e">        The e. </param>
        ''' <history>   2016/08/09	新規作成 </history>
        ''' -----------------------------------------------------------------------------
        Private Sub MfpDeviceInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
            ' The lists are first filled on Load, after the constructor has set their styles and
            ' columns.
            Me.updateDisplay()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary> Sets the access time. </summary>
        ''' <param name="targetItem">   [in,out] Target item. </param>
        ''' <param name="config">       The configuration. </param>
        ''' <history>   2016/09/14	新規作成 </history>
        ''' -----------------------------------------------------------------------------
        Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig)
            ' A config with no access gets the localized no-access text instead of a date, so
            ' LastAccessDate is only read when an access happened.
            If (config.IsNoAccess()) Then
                targetItem.SubItems.Add(Library.CResource.GetResource("Message_NoAccess", "", ""))
            Else
                ' LastAccessDate is cast to DateTime and printed in the current culture's default
                ' date format; CType throws if the value can't be converted.
                targetItem.SubItems.Add((CType(config.LastAccessDate, DateTime)).ToString)
            End If
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary> インデックス番号を取得する </summary>
        ''' <param name="currentStatus">    [in]. </param>
        ''' <history>   2016/09/14	新規作成 </history>
        ''' -----------------------------------------------------------------------------
        Private Function getIconIndex(ByVal currentStatus As Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus) As Integer
            ' Printer status maps to index 1 only for NotReady, to 2 for Attention, Fatal and
            ' Error1, and to 0 for Ready, Caution, Unknown, Error2 and anything else; for example
            ' Fatal gives 2.
            Select Case currentStatus
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Ready
                    Return 0
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Caution
                    Return 0
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Attention
                    Return 2
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Fatal
                    Return 2
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error1
                    Return 2
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Unknown
                    Return 0
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.NotReady
                    Return 1
                Case Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error2
                    Return 0
                ' Any value not listed above falls back to 0, the same index as Ready.
                Case Else
                    Return 0
            End Select
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary> Gets an icon index. </summary>
        ''' <param name="currentStatus">    [in]. </param>
        ''' <history>   2016/09/14	新規作成 </history>
        ''' -----------------------------------------------------------------------------
        Private Function getIconIndex(ByVal currentStatus As Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus) As Integer
            ' Matches the printer overload member for member; which overload runs is chosen by the
            ' enum type of the argument.
            Select Case currentStatus
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Ready
                    Return 0
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Caution
                    Return 0
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Attention
                    Return 2
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Fatal
                    Return 2
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error1
                    Return 2
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Unknown
                    Return 0
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.NotReady
                    Return 1
                Case Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error2
                    Return 0
                Case Else
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' All three lists are cleared before updateDisplay runs again. Only the items are removed,
        ''' so the columns set in MyInit stay in place.
        ''' </summary>
        Public Sub Refrash()
            Me.lstDeviceBasicInfo.Items.Clear()
            Me.lstLastAccess.Items.Clear()
            Me.lstDeviceStatus.Items.Clear()
            Me.updateDisplay()
        End Sub
    End Class
End Namespace
