' Fills a counter list view in a device-information child form with the device's counter data,
' grouped into total, copy, print, scan/fax and by-size sections. The constructor builds the
' controls and sizes the list's columns. The Load event and Refrash both run updateDisplay, which
' only appends rows. Each section puts its heading text in the first column of its first shown row
' only. Below that, detail rows leave that column blank.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI

Namespace GUI.MdiChild.DeviceInfo

    Public Class MfpCounterInfo
        Inherits AbstractMfpView

        ''' <summary>
        ''' Dotted identifiers that updateDisplay compares with the device's SysObjectId, minus its
        ''' last two characters. A match switches on the alternate paper-type labels in the by-size
        ''' section.
        ''' </summary>
        Private TargetSysOIDTable As String() = _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.49.2", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.49.3", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.50.2", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.50.3", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.51.2", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.51.3", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.52.2", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.52.3", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.57.2", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.57.3", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.49.2", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.49.3", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.50.2", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.50.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.51.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.51.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.52.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.52.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.57.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.57.3"}


        ''' <summary>
        ''' The base constructor runs first. myInit then needs the controls created by
        ''' InitializeComponent, so it must stay after that call.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV42.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub

        ''' <summary>
        ''' Applies the shared form and list styles, rebuilds the columns from
        ''' m_ParameterInfo.DeviceCounterInfoColumn, and then stretches the last column.
        ''' </summary>
        Private Sub myInit()
            ' コントロールスタイルを設定します。
            Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)

            ' リストビューのスタイルをデフォルトに設定します。
            Library.CFormUtility.SetListViewStyle(Me.lstCounter, Nothing, Nothing, False)

            Utility.CDeviceCounterInfo.ResetListColumns(m_ParameterInfo.DeviceCounterInfoColumn, lstCounter)

            ' 最後に境界線を引く
            Dim d As Integer = 0
            ' Sums the widths of every column except the last, adding 6 for each one. The last
            ' column then takes the rest of the list's width.
            Dim i As Integer = 0
            For i = 0 To Me.lstCounter.Columns.Count - 2
                d = d + (Me.lstCounter.Columns(i).Width + 6)
            Next
            ' Example: a list 500 wide with three 100-wide columns before the last gives d = 3 ×
            ' 106 = 318, so the last column becomes 182. A list 300 wide would give −18, which is
            ' raised to the floor of 20.
            Dim w As Integer = (Me.lstCounter.Width - d)
            If w < 20 Then
                w = 20
            End If
            Me.lstCounter.Columns(Me.lstCounter.Columns.Count - 1).Width = w

        End Sub

        Private Sub MfpCounterInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
            updateDisplay()
        End Sub

        ''' <summary>
        ''' Appends one row per counter, with four columns: group, type, parameter and value. It
        ''' does not clear the list first, so a second call without clearing would duplicate every
        ''' row.
        ''' </summary>
        Private Sub updateDisplay()
            ' 機器情報を取得する
            Dim CounterInfo As DataObjectV42.Device.AdminInfo.Counter.CTotalCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList
            Dim CopyCounterInfoList As DataObjectV42.Device.AdminInfo.Counter.CCopyCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
            Dim PrintCounterInfoList As DataObjectV42.Device.AdminInfo.Counter.CPrintCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
            Dim ScanFaxCounterInfoList As DataObjectV42.Device.AdminInfo.Counter.CScanFaxCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
            Dim ModeCounterInfoList As DataObjectV42.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
            Dim BySizeCounterInfoList As DataObjectV42.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList

            ' 属性名称を取得する
            Dim strResourceGroupName As String = Nothing
            Dim strTypeName As String = Nothing
            Dim strParameterName As String = Nothing


            ' The total-counter section always adds exactly four rows, one per listed
            ' ETotalCounterType2 value. Unlike the later sections, it does not filter out negative
            ' values.
            strResourceGroupName = Library.CResource.GetResource("Message_Counter_TotalCounter", "", "")
            strTypeName = Library.CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
            strParameterName = "-"

            Dim aryItems As ListViewItem = Me.lstCounter.Items.Add(strResourceGroupName)
            aryItems.SubItems.Add(strTypeName)
            aryItems.SubItems.Add(strParameterName)
            aryItems.SubItems.Add(CounterInfo.GetByType(DataObjectV42.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Total).ToString)

            ' Follow-on rows in the total section pass "" so that the group name appears only on
            ' the first row.
            aryItems = Me.lstCounter.Items.Add("")
            aryItems.SubItems.Add(Library.CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
            aryItems.SubItems.Add(strParameterName)
            aryItems.SubItems.Add(CounterInfo.GetByType(DataObjectV42.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.DuplexTotal).ToString)

            aryItems = Me.lstCounter.Items.Add("")
            aryItems.SubItems.Add(Library.CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
            aryItems.SubItems.Add(strParameterName)
            aryItems.SubItems.Add(CounterInfo.GetByType(DataObjectV42.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Document).ToString)

            aryItems = Me.lstCounter.Items.Add("")
            aryItems.SubItems.Add(Library.CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
            aryItems.SubItems.Add(strParameterName)
            aryItems.SubItems.Add(CounterInfo.GetByType(DataObjectV42.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Paper).ToString)

            ' strDispFuncName is shared by the copy, print and scan/fax loops and is cleared after
            ' the first row any of them adds. So the function heading appears once, on the first
            ' shown row of those three sections together.
            Dim strDispFuncName As String
            strDispFuncName = Library.CResource.GetResource("Message_Counter_Function", "", "")
            Dim lstCounterType As DataObjectV42.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType()
            Dim lValue As Long
            Dim retCounter As DataObjectV42.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType

            '総枚数
            strResourceGroupName = Library.CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")
            ' Enum.GetValues returns every member of the enum, ordered by underlying value, so
            ' rows follow that order.
            lstCounterType = System.Enum.GetValues(GetType(DataObjectV42.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType))
            For Each retCounter In lstCounterType
                lValue = CopyCounterInfoList.GetByType(retCounter)
                ' A negative value is skipped, so that counter gets no row. If all values in a
                ' group are negative, the group's heading is never shown.
                If (lValue >= 0) Then
                    aryItems = Me.lstCounter.Items.Add(strDispFuncName)
                    aryItems.SubItems.Add(strResourceGroupName)
                    ' Clearing both labels after the first added row keeps later rows in this
                    ' group with empty heading columns.
                    strDispFuncName = ""
                    strResourceGroupName = ""
                    ' The resource key is built from the enum member's name, so renaming a member
                    ' changes which label is looked up.
                    aryItems.SubItems.Add(Library.CResource.GetResource("Message_Counter_CopyCounter." & retCounter.ToString, "", ""))
                    aryItems.SubItems.Add(lValue.ToString)
                End If
            Next

            '総印字枚数
            Dim retProCounter As DataObjectV42.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType
            Dim lstProCounterType As DataObjectV42.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType()
            Dim lProValue As Long
            Dim strProResourceGroupName As String

            strProResourceGroupName = Library.CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")
            lstProCounterType = System.Enum.GetValues(GetType(DataObjectV42.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType))
            For Each retProCounter In lstProCounterType
                ' Same pattern as the copy loop, but with its own group label. strDispFuncName is
                ' still shared, so it is blank here if the copy loop already added a row.
                lProValue = PrintCounterInfoList.GetByType(retProCounter)
                If (lProValue >= 0) Then
                    aryItems = Me.lstCounter.Items.Add(strDispFuncName)
                    aryItems.SubItems.Add(strProResourceGroupName)
                    strDispFuncName = ""
                    strProResourceGroupName = ""
                    aryItems.SubItems.Add(Library.CResource.GetResource("Message_Counter_PrintCounter." & retProCounter.ToString, "", ""))
                    aryItems.SubItems.Add(lProValue.ToString)
                End If
            Next

            'FAX/SCAN部カウンタ
            Dim strFaxScanResourceGroupName As String
            Dim retFaxScanCounter As DataObjectV42.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType
            Dim lstFaxScanCounterType As DataObjectV42.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType()
            Dim lFaxScanValue As Long

            strFaxScanResourceGroupName = Library.CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")
            lstFaxScanCounterType = System.Enum.GetValues(GetType(DataObjectV42.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType))
            For Each retFaxScanCounter In lstFaxScanCounterType
                ' Same skip-negative rule as the two loops above. Only the first added row of this
                ' group shows strFaxScanResourceGroupName.
                lFaxScanValue = ScanFaxCounterInfoList.GetByType(retFaxScanCounter)
                If (lFaxScanValue >= 0) Then
                    aryItems = Me.lstCounter.Items.Add(strDispFuncName)
                    aryItems.SubItems.Add(strFaxScanResourceGroupName)
                    strDispFuncName = ""
                    strFaxScanResourceGroupName = ""
                    aryItems.SubItems.Add(Library.CResource.GetResource("Message_Counter_ScanFaxCounter." & retFaxScanCounter.ToString, "", ""))
                    aryItems.SubItems.Add(lFaxScanValue.ToString)
                End If
            Next


            Dim BySizeResourceGroupName As String
            BySizeResourceGroupName = Library.CResource.GetResource("Message_Counter_BySizeCounter", "", "")
            Dim ary As New ArrayList
            Dim isDefaultText As Boolean = True
            ' The table is copied into an ArrayList so that Contains can test membership against
            ' the trimmed identifier.
            ary.AddRange(TargetSysOIDTable)
            ary.Sort()
            ' Substring drops the last two characters. For example, an identifier ending "…52.3.1"
            ' is compared as "…52.3". SysObjectId must therefore be at least two characters long,
            ' or Substring throws.
            If ary.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                isDefaultText = False
            End If
            Dim retBySizeCounter As DataObjectV42.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo
            Dim strBySizeResourceName As String
            Dim strPaperTypeResourceName As String
            Dim iBySize As Integer
            ' By-size rows come straight from the list in index order. Each row's labels come from
            ' resources keyed by SizeCode and PaperType.
            For iBySize = 0 To BySizeCounterInfoList.Count - 1
                retBySizeCounter = BySizeCounterInfoList(iBySize)
                strBySizeResourceName = Library.CResource.GetResource("Message_Counter_BySize." & retBySizeCounter.SizeCode, "", "")
                If Not isDefaultText Then
                    ' For matching devices, PaperType "UserDefined5" is shown with the
                    ' UserDefined4 label and "UserDefined6" with the UserDefined5 label. All other
                    ' types use their own label.
                    If retBySizeCounter.PaperType = "UserDefined5" Then
                        strPaperTypeResourceName = Library.CResource.GetResource("Message_Counter_PaperType.UserDefined4", "", "")
                    ElseIf retBySizeCounter.PaperType = "UserDefined6" Then
                        strPaperTypeResourceName = Library.CResource.GetResource("Message_Counter_PaperType.UserDefined5", "", "")
                    Else
                        strPaperTypeResourceName = Library.CResource.GetResource("Message_Counter_PaperType." & retBySizeCounter.PaperType, "", "")
                    End If
                Else
                    strPaperTypeResourceName = Library.CResource.GetResource("Message_Counter_PaperType." & retBySizeCounter.PaperType, "", "")
                End If
                ' 用紙サイズやPaperTypeが見つからない場合もあるため非表示とする
                If strBySizeResourceName IsNot Nothing AndAlso strPaperTypeResourceName IsNot Nothing AndAlso strPaperTypeResourceName.IndexOf("DRADEVIO.bt.psa.v4.Plugin.GartaLia") < 0 AndAlso strBySizeResourceName.IndexOf("DRADEVIO.bt.psa.v4.Plugin.GartaLia") < 0 Then
                    aryItems = Me.lstCounter.Items.Add(BySizeResourceGroupName)
                    ' The heading is cleared only once a row is actually added. If the first
                    ' entries are dropped, the heading moves down to the first entry that is kept.
                    BySizeResourceGroupName = ""
                    aryItems.SubItems.Add(strBySizeResourceName)
                    aryItems.SubItems.Add(strPaperTypeResourceName)
                    aryItems.SubItems.Add(retBySizeCounter.Count)
                End If
            Next
        End Sub


        ''' <summary>
        ''' 画面再表示処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Refrash()
            ' Clearing is required before updateDisplay, because updateDisplay only appends and
            ' would otherwise repeat every section.
            Me.lstCounter.Items.Clear()
            updateDisplay()
        End Sub
    End Class
End Namespace
