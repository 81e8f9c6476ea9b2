' Shows one device's information in three list views: basic data, last access and current status.
' The constructor hands the management, device and parameter objects to the base view, builds the
' controls, then runs myInit. myInit styles the lists, sets their columns from the parameter
' settings, and stamps the status group caption with the time. The Load event and Refrash both
' fill the lists through updateDisplay; Refrash empties them first. The getIconIndex overloads
' turn a printer or scanner status into an icon index, and SetAccessTime adds the last-access cell
' to a row.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports v4DeviceObj = DRADEVIO.bt.psa.v4.DataObjectV613
Namespace GUI.MdiChild.DeviceInfo

''' ****************************************************************************
''' <summary>
''' デバイス情報出力クラス
''' </summary>
''' <remarks>
''' </remarks>
''' ****************************************************************************
Partial Public Class MfpDeviceInfo
    Inherits AbstractMfpView

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As v4DeviceObj.CDevice, ByVal _ParameterInfo As CParameterInfo)
        '---------------------------------------------------------
        ' 引数付コンストラクタ
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()

        ' myInit works on the list view controls and on m_ParameterInfo, so it must run after
        ' MyBase.New and InitializeComponent; moved earlier, the controls it styles would not
        ' exist yet.
        myInit()

    End Sub

#Region "Form initialization"
    ''' ************************************************************************
    ''' <summary>
    ''' コントロール初期値設定
    ''' </summary>
    ''' <remarks></remarks>
    ''' ***********************************************************************
    Private Sub myInit()

        'コントロールのスタイル設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' All three lists get the same style arguments, and they are styled before their columns
        ' are rebuilt below.
        CFormUtility.SetListViewStyle(lstDeviceBasicInfo, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstDeviceStatus, Nothing, Nothing, False)
        'デバイス基本情報リストカラム設定
        CDeviceBasicInfo.ResetListColumns( _
            m_ParameterInfo.DeviceBasicInfoColumn, _
            lstDeviceBasicInfo _
        )

        'デバイス最終アクセスリストカラム設定
        CDeviceBasicInfo.ResetListColumns( _
            m_ParameterInfo.DeviceLastAccessInfoColumn, _
            lstLastAccess _
        )

        'デバイスステータスリストカラム設定
        CDeviceBasicInfo.ResetListColumns( _
            m_ParameterInfo.DeviceStatusInfoColumn, _
            lstDeviceStatus _
        )

        ' The current time fills the resource message's placeholder once, here at init, and
        ' Refrash does not update it, so the caption keeps the time the form was built.
        grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), Date.Now.ToString())

    End Sub
#End Region

#Region "Control Event"
    ''' ************************************************************************
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' ***********************************************************************
    Private Sub MfpDeviceInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------
        ' フォームのLoadイベント

        updateDisplay()

    End Sub

#End Region


#Region "メソッド"

    ''' *************************************************************************
    ''' <summary>
    ''' 最終アクセス日時の設定
    ''' </summary>
    ''' *************************************************************************
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)
        '---------------------------------------------------------
        ' 最終アクセス日時の設定

        If config.IsNoAccess() Then
            ' A device that was never accessed still gets a cell, holding a localized message
            ' instead of a date. Either branch appends exactly one subitem, so the row's columns
            ' stay aligned.
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", "")) 'アクセスしていない場合
        Else
            ' The date is turned into text with the current culture's default format.
            targetItem.SubItems.Add(config.LastAccessDate.ToString())
        End If

    End Sub

    ''' *************************************************************************
    ''' <summary>
    ''' プリンタのアイコンイメージのインデックス値を返す
    ''' </summary>
    ''' *************************************************************************
    Private Function getIconIndex(ByVal currentStatus As v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus) As Integer

        ' Printer status to icon index: Fatal, Error1 and Attention give 2, Caution gives 1, and
        ' every other value gives 0. For example, Attention returns 2 and Error2 returns 0.
        Select Case currentStatus
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Ready 'ｱｲﾄﾞﾙ中
                Return 0
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.NotReady '印刷中
                Return 0
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Fatal '用紙切れ
                Return 2
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error1 'ジャム
                Return 2
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Attention 'トナー切れ
                Return 2
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error2 'メンテナンスエラー
                Return 0
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Caution 'ウォームアップ中
                Return 1
            Case v4DeviceObj.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Unknown 'その他のエラー
                Return 0
            ' Any value not listed above falls back to 0, the same icon as Ready.
            Case Else
                Return 0
        End Select

    End Function

    ''' *************************************************************************
    ''' <summary>
    ''' スキャナのアイコンイメージのインデックス値を返す
    ''' </summary>
    ''' *************************************************************************
    Private Function getIconIndex(ByVal currentStatus As v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus) As Integer

        ' The scanner overload uses the same table as the printer overload. Which one runs depends
        ' on the enum type of the argument, so a change to one mapping must be copied to the other
        ' if both device kinds should still match.
        Select Case currentStatus
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Ready 'ｱｲﾄﾞﾙ中
                Return 0
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.NotReady
                Return 0
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Fatal '用紙切れ
                Return 2
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error1 'ジャム
                Return 2
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Attention 'トナー切れ
                Return 2
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error2 'メンテナンスエラー
                Return 0
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Caution 'ウォームアップ中
                Return 1
            Case v4DeviceObj.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Unknown 'その他のエラー
                Return 0
            Case Else
                Return 0
        End Select

    End Function

    ''' *************************************************************************
    ''' <summary>
    ''' データ再更新
    ''' </summary>
    ''' *************************************************************************
    Public Sub Refrash()
        ' All three lists are cleared before updateDisplay runs, so the refill starts from empty
        ' lists. The status group caption is left unchanged here.
        lstDeviceBasicInfo.Items.Clear()
        lstLastAccess.Items.Clear()
        lstDeviceStatus.Items.Clear()
        updateDisplay()
    End Sub

#End Region

End Class
End Namespace
