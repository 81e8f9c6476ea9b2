' Shows a multifunction device's details in three list views (basic info, last access and current
' status) on a form built on AbstractMfpView. The constructor hands the device and parameter
' objects to the base, builds the designer controls, then myInit styles the lists and loads their
' columns from the parameter info. Loading the form and calling Refrash both run updateDisplay;
' Refrash empties the lists first. Two helpers turn a last-access config into a subitem and a
' printer or scanner status into an icon index.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Status
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MultipleVendor
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility

Namespace GUI.MdiChild.DeviceInfo
Public Class MfpDeviceInfo
    Inherits AbstractMfpView
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)

        ' The base constructor runs first, and myInit only after InitializeComponent, because
        ' myInit styles controls that InitializeComponent creates.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

#Region "My Init,Refrash method"

    Private Sub myInit()
        ' The Form
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' The listviews
        CFormUtility.SetListViewStyle(Me.lstDeviceBasicInfo, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(Me.lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(Me.lstDeviceStatus, Nothing, Nothing, False)

        ' load column data
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, Me.lstDeviceBasicInfo)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, Me.lstLastAccess)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, Me.lstDeviceStatus)

        ' The timestamp in this heading is taken once, when the form is built, and Refrash does
        ' not change it.
        Me.grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())
    End Sub

    Private Sub MfpDeviceInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.updateDisplay()
    End Sub

#End Region

    ''' <summary>
    ''' Appends exactly one subitem: the localized no-access message when the config reports no
    ''' access, otherwise the last access date formatted by ToString in the current culture.
    ''' </summary>
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)
        If config.IsNoAccess() Then
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", ""))
        Else
            targetItem.SubItems.Add(config.LastAccessDate.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Ready maps to 1, Error1, Error2 and Fatal map to 2, and every other value, including values
    ''' outside the enum, maps to 0; Caution, for example, gives 0.
    ''' </summary>
    Private Function getIconIndex(ByVal currentStatus As CPrinterStatus.EDevicePrinterStatus) As Integer
        Select Case currentStatus
            Case CPrinterStatus.EDevicePrinterStatus.Attention
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Caution
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Error1
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Error2
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Fatal
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.NotReady
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Ready
                Return 1
            Case CPrinterStatus.EDevicePrinterStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Uses the same mapping as the printer overload, so a scanner and a printer in the same state
    ''' get the same icon.
    ''' </summary>
    Private Function getIconIndex(ByVal currentStatus As CScannerStatus.EDeviceScannerStatus) As Integer
        Select Case currentStatus
            Case CScannerStatus.EDeviceScannerStatus.Attention
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Caution
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Error1
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Error2
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Fatal
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.NotReady
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Ready
                Return 1
            Case CScannerStatus.EDeviceScannerStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select
    End Function


    ''' <summary>
    ''' Empties all three lists so that updateDisplay starts from empty lists rather than on top of
    ''' the previous rows.
    ''' </summary>
    Public Sub Refrash()
        ' Remove all items
        Me.lstDeviceBasicInfo.Items.Clear()
        Me.lstLastAccess.Items.Clear()
        Me.lstDeviceStatus.Items.Clear()

        ' Now we update the UI
        Me.updateDisplay()
    End Sub
End Class
End Namespace
