' Builds a read-only grid of a multifunction device's usage counters on an MDI child form. The
' counter objects come from the device object held by the base view. The constructor sizes the
' list's columns. The Load event fills the list once, and Refrash clears and fills it again. The
' fill method walks the groups in a fixed order: totals, copy, print, scan/fax, paper-sheet
' totals, black, full-colour and two-colour sheets, then per-size rows. Which rows appear depends
' on whether the device is A4-class or monochrome, and on whether each counter reports a
' non-negative value. Paper-type cells of the per-size rows are turned into text by SetPaperType,
' which can substitute input tray names.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' A counter page for one device. The device, management and parameter objects reach it through the
''' base class constructor and are read back as MyBase.m_DeviceInfo and MyBase.m_ParameterInfo.
''' </summary>
Public Class MfpCounterInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' The three arguments are passed straight to the base class. This constructor keeps no copy of
    ''' its own; all later reads go through the base fields.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As v4.DataObjectV67.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor has to run first, so that m_ParameterInfo is already set when
        ' myInit reads its column definition.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' Must follow InitializeComponent, because myInit works on lstCounter and ToolTip1, and
        ' those controls only exist once the designer code has created them.
        myInit()
    End Sub

    ''' <summary>
    ''' Styles the form and list, then rebuilds the columns from the parameter settings. The last
    ''' column is stretched to take whatever width the other columns leave. It runs once, from the
    ''' constructor, before any rows are added.
    ''' </summary>
    Private Sub myInit()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetListViewStyle(Me.lstCounter, Nothing, Nothing, False)
        ' The column set is rebuilt from the parameter's counter-column definition. The width loop
        ' below therefore measures those rebuilt columns, not the ones from the designer.
        Utility.CDeviceCounterInfo.ResetListColumns(MyBase.m_ParameterInfo.DeviceCounterInfoColumn, lstCounter)
        ' Running sum of the widths of every column except the last one, with 6 added per column.
        Dim otalWidth As Integer = 0
        Dim change As Integer = 0
        Dim k As Integer = 0
        ' The upper bound is Count - 2, so the last column is left out of the sum. With a single
        ' column the loop does not run and the sum stays 0.
        For k = 0 To lstCounter.Columns.Count - 2
            otalWidth = otalWidth + lstCounter.Columns(k).Width + 6
        Next k
        ' Worked example: the list is 500 wide and three leading columns are 100, 120 and 80 wide.
        ' The sum is 106 + 126 + 86 = 318, so the last column gets 500 - 318 = 182.
        change = lstCounter.Width - otalWidth
        ' The last column never gets narrower than 20. If the list is 300 wide and the sum is 318,
        ' the result is -18, which is raised to 20.
        If change < 20 Then
            change = 20
        End If
        ' Only the last column is resized. The widths of the others stay as ResetListColumns left
        ' them.
        lstCounter.Columns(lstCounter.Columns.Count - 1).Width = change
    End Sub
    ''' <summary>
    ''' Fills the list once when the form is first loaded. Later refreshes go through Refrash.
    ''' </summary>
    Private Sub MfpCounterInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateDisplay()
    End Sub

    ''' <summary>
    ''' Appends rows to lstCounter without clearing it first, so calling it twice without
    ''' Items.Clear repeats every row. Each row has four cells: group heading, item name, a label or
    ''' unit, and the value. A heading is written only on the first row of its group, and later rows
    ''' of the group leave that cell empty.
    ''' </summary>
    Private Sub updateDisplay()
        Dim blnIsMonoMachine As Boolean
        Dim PaperSheetBlackInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList
        Dim BySizeCounterInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
        Dim CopyCounterInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.CCopyCounterInfoList
        Dim PaperSheetFullColorInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList
        Dim PaperSheetDoubleColorInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList
        Dim ModeCountList As v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList
        Dim PrintCounterInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList
        Dim ScanFaxCounterInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.CScanFaxCounterInfoList
        ' All counter lists below are read from the same AdminDeviceInfo.CounterInfo object of the
        ' base device. The grid therefore shows whatever that object holds at the time of the
        ' call.
        Dim TotalCounterInfoList As v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList
        ' The black, full-colour and two-colour lists are separate CPaperSheetInfoList objects of
        ' the same PaperSheetInfo. They are queried the same way, by EPaperSheetType or
        ' EPaperSheetTypeA4.
        PaperSheetBlackInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.BlackCounterInfoList
        PaperSheetFullColorInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.FullColorCounterInfoList
        PaperSheetDoubleColorInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList
        CopyCounterInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
        PrintCounterInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
        ScanFaxCounterInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
        ModeCountList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
        ' Provides the per-size entries shown in the last group. Each entry supplies SizeCode,
        ' PaperType and Count.
        BySizeCounterInfoList = MyBase.m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList
        ' Read once here. It decides the Bw total labels in the copy, print and scan/fax groups,
        ' and whether the colour sheet groups appear at all.
        blnIsMonoMachine = MyBase.m_DeviceInfo.IsMonoMachine

        '2009/04/27 ADD START
        Dim lvitem As ListViewItem
        '総枚数
        Dim strTotalPrintTitle As String = CResource.GetResource("Message_Counter_TotalCounter", "", "")
        ' The heading of the first total row. The rows that follow pass an empty string as their
        ' first cell so that the heading is not repeated.
        Dim strTotalPrintNameTotal As String = CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
        ' The total rows have no size or type in their third cell and show this dash there. The
        ' paper-sheet total rows reuse it later.
        Dim strTotalPrintUnit As String = "-"

        ' Items.Add creates the row with its first cell. Each SubItems.Add that follows fills the
        ' next cell, left to right.
        lvitem = lstCounter.Items.Add(strTotalPrintTitle)
        lvitem.SubItems.Add(strTotalPrintNameTotal)
        lvitem.SubItems.Add(strTotalPrintUnit)
        ' Total counters are shown whatever value GetByType returns. Unlike the groups further
        ' down, there is no check for values below zero.
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Total).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
        lvitem.SubItems.Add(strTotalPrintUnit)
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.DuplexTotal).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
        lvitem.SubItems.Add(strTotalPrintUnit)
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Document).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
        lvitem.SubItems.Add(strTotalPrintUnit)
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Paper).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PrintPageTotal", "", ""))
        lvitem.SubItems.Add(strTotalPrintUnit)
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PrintPageTotal).ToString)
        ' Non-A4 devices get three paper-size rows here: A3, A4 and B4. A4 devices get only the A4
        ' row in the Else branch. In both cases the PaperSize subheading sits on the first size
        ' row.
        If (MyBase.m_DeviceInfo.IsA4Device() = False) Then
            lvitem = lstCounter.Items.Add("")
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA3", "", ""))
            lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeA3).ToString)

            lvitem = lstCounter.Items.Add("")
            ' Unlike the first size row, this one passes an empty resource key for its second
            ' cell, so that cell does not get the PaperSize subheading.
            lvitem.SubItems.Add(CResource.GetResource("", "", ""))
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
            lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4).ToString)

            lvitem = lstCounter.Items.Add("")
            lvitem.SubItems.Add(CResource.GetResource("", "", ""))
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB4", "", ""))
            lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeB4).ToString)
        Else
            ' On an A4 device the A4 row carries the PaperSize subheading itself, because the A3
            ' row that carries it on other devices is absent.
            lvitem = lstCounter.Items.Add("")
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
            lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4).ToString)

        End If
        ' B5, Statement, Letter and Legal rows are added for every device, after the size rows
        ' picked by the branch above.
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB5", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeB5).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeStatement", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeStatement).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLetter", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLetter).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLegal", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLegal).ToString)
        ' Ledger and Long rows are added only for non-A4 devices, between Legal and Other. An A4
        ' device goes straight from Legal to Other.
        If (MyBase.m_DeviceInfo.IsA4Device() = False) Then

            lvitem = lstCounter.Items.Add("")
            lvitem.SubItems.Add(CResource.GetResource("", "", ""))
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLedger", "", ""))
            lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLedger).ToString)

            lvitem = lstCounter.Items.Add("")
            lvitem.SubItems.Add(CResource.GetResource("", "", ""))
            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLong", "", ""))
            lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLong).ToString)
        End If
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeOther", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeOther).ToString)
        ' Starts the paper-type rows. The PaperType subheading appears only on the Normal row, and
        ' the NotDuplex, User and Other rows leave that cell to an empty resource key.
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperType", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNormal", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperTypeNormal).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNotDuplex", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperTypeNotDuplex).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeUser", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperTypeUser).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeOther", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperTypeOther).ToString)
        ' Starts the N-in-1 rows: 2-in-1, 4-in-1 and other. The Nin1 subheading is on the first of
        ' them.
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin12in1", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Nin12in1).ToString)
        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin14in1", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Nin14in1).ToString)

        lvitem = lstCounter.Items.Add("")
        lvitem.SubItems.Add(CResource.GetResource("", "", ""))
        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1Other", "", ""))
        lvitem.SubItems.Add(TotalCounterInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Nin1Other).ToString)

        'CopyCounter
        Dim strCopyPrintTitle As String = CResource.GetResource("Message_Counter_Function", "", "")
        ' The copy group's own name, written in the second cell of the first copy row only.
        Dim strCopyPrintName As String = CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")
        Dim nEnum As v4.DataObjectV67.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType
        ' GetByType returns a Long. A value below zero means the counter is not shown, so the row
        ' is skipped.
        Dim lTemp As Long = -1
        ' Enum.GetValues returns the members ordered by underlying value. The copy rows therefore
        ' follow the numeric order of ETotalCopyCounterType, not the order in which the members
        ' are written.
        For Each nEnum In [Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType))

            lTemp = CopyCounterInfoList.GetByType(nEnum)

            ' Only counters with a value of zero or more get a row. If none qualifies, the copy
            ' group adds nothing, and the shared heading passes on to the print or scan/fax group.
            If lTemp >= 0 Then
                lvitem = lstCounter.Items.Add(strCopyPrintTitle)
                lvitem.SubItems.Add(strCopyPrintName)
                ' Clearing both strings after the first row is what leaves the first two cells
                ' blank on every later row of the group.
                strCopyPrintTitle = String.Empty
                strCopyPrintName = String.Empty

                ' On a monochrome device the BwTotal and BwLarge entries get the generic Total and
                ' TotalLarge labels. Every other member, and every member on a colour device, gets
                ' its own label.
                If blnIsMonoMachine = True Then
                    If nEnum = v4.DataObjectV67.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType.BwTotal Or nEnum = v4.DataObjectV67.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType.BwLarge Then
                        If nEnum = v4.DataObjectV67.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType.BwTotal Then
                            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                        lvitem.SubItems.Add(lTemp.ToString)
                    Else
                        ' The resource key is built from the enum member's name, for example
                        ' "Message_Counter_CopyCounter.BwTotal" for BwTotal on a colour device.
                        ' Renaming a member therefore changes the key that is looked up.
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_CopyCounter." & nEnum.ToString, "", ""))
                        lvitem.SubItems.Add(lTemp.ToString)
                    End If
                Else
                    lvitem.SubItems.Add(CResource.GetResource("Message_Counter_CopyCounter." & nEnum.ToString, "", ""))
                    lvitem.SubItems.Add(lTemp.ToString)
                End If

            End If
        Next


        'PrintCounter
        Dim strPrintCounterName As String
        ' Non-A4 devices are read with ETotalPrintCounterType and GetByType. A4 devices are read
        ' with ETotalPrintCounterTypeA4 and GetByTypeA4, both on the same PrintCounterInfoList.
        Dim nEnumPrint As v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType
        Dim nEnumPrintA4 As v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4
        ' Holds the print value being tested. As with copy counters, a negative value suppresses
        ' the row.
        Dim lTempPrintCounter As Long = -1
        ' The print group's name goes on its first shown row and is then cleared, like the copy
        ' group's name.
        strPrintCounterName = CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")

        ' The two branches differ only in the enum and accessor they use. Both build labels from
        ' the prefix "Message_Counter_PrintCounter." and the member name, so the member names of
        ' both enums share one set of resource keys.
        If (MyBase.m_DeviceInfo.IsA4Device() = False) Then
            For Each nEnumPrint In [Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType))

                lTempPrintCounter = PrintCounterInfoList.GetByType(nEnumPrint)

                If lTempPrintCounter >= 0 Then
                    ' Takes strCopyPrintTitle, which is still filled only if the copy group added
                    ' no row. Otherwise the first cell is left empty.
                    lvitem = lstCounter.Items.Add(strCopyPrintTitle)
                    lvitem.SubItems.Add(strPrintCounterName)
                    strCopyPrintTitle = String.Empty
                    strPrintCounterName = String.Empty


                    If blnIsMonoMachine = True Then
                        ' The same monochrome rule as in the copy group: BwTotal and BwLarge of
                        ' this enum get the generic Total and TotalLarge labels.
                        If nEnumPrint = v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType.BwTotal Or nEnumPrint = v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType.BwLarge Then
                            If nEnumPrint = v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType.BwTotal Then
                                lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                            Else
                                lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                            End If
                            lvitem.SubItems.Add(lTempPrintCounter.ToString)
                        Else
                            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & nEnumPrint.ToString, "", ""))
                            lvitem.SubItems.Add(lTempPrintCounter.ToString)
                        End If
                    Else
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & nEnumPrint.ToString, "", ""))
                        lvitem.SubItems.Add(lTempPrintCounter.ToString)
                    End If


                End If
            Next
        Else
            ' Members are again visited in order of underlying value, here of
            ' ETotalPrintCounterTypeA4.
            For Each nEnumPrintA4 In [Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4))

                ' GetByTypeA4 is the A4 counterpart of GetByType. A negative result skips the row,
                ' just as in the non-A4 branch.
                lTempPrintCounter = PrintCounterInfoList.GetByTypeA4(nEnumPrintA4)

                If lTempPrintCounter >= 0 Then
                    lvitem = lstCounter.Items.Add(strCopyPrintTitle)
                    lvitem.SubItems.Add(strPrintCounterName)
                    strCopyPrintTitle = String.Empty
                    strPrintCounterName = String.Empty

                    If blnIsMonoMachine = True Then
                        ' On an A4 monochrome device the BwTotal and BwLarge members of the A4
                        ' enum are the ones relabelled.
                        If nEnumPrintA4 = v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwTotal Or nEnumPrintA4 = v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwLarge Then
                            If nEnumPrintA4 = v4.DataObjectV67.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwTotal Then
                                lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                            Else
                                lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                            End If
                            lvitem.SubItems.Add(lTempPrintCounter.ToString)
                        Else
                            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & nEnumPrintA4.ToString, "", ""))
                            lvitem.SubItems.Add(lTempPrintCounter.ToString)
                        End If
                    Else
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & nEnumPrintA4.ToString, "", ""))
                        lvitem.SubItems.Add(lTempPrintCounter.ToString)
                    End If

                End If

            Next

        End If


        'ScanFaxCounter
        Dim strScanFaxCounterName As String
        ' The scan/fax group reads one enum for every device, with no A4 variant.
        Dim nEnumScanFaxCounter As v4.DataObjectV67.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType
        Dim lTempScanFaxCounter As Long = -1
        ' The scan/fax group's name appears only on its first shown row.
        strScanFaxCounterName = CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")

        For Each nEnumScanFaxCounter In [Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType))

            lTempScanFaxCounter = ScanFaxCounterInfoList.GetByType(nEnumScanFaxCounter)

            If lTempScanFaxCounter >= 0 Then
                ' Still gets the shared function heading if neither the copy nor the print group
                ' added a row.
                lvitem = lstCounter.Items.Add(strCopyPrintTitle)
                lvitem.SubItems.Add(strScanFaxCounterName)
                strCopyPrintTitle = String.Empty
                strScanFaxCounterName = String.Empty

                If blnIsMonoMachine = True Then
                    ' In this group the monochrome relabelling applies to DocumentReadTotal and
                    ' DocumentReadLarge rather than to Bw members. They take the same Total and
                    ' TotalLarge labels.
                    If nEnumScanFaxCounter = v4.DataObjectV67.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal Or nEnumScanFaxCounter = v4.DataObjectV67.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadLarge Then
                        If nEnumScanFaxCounter = v4.DataObjectV67.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal Then
                            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            lvitem.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                        lvitem.SubItems.Add(lTempScanFaxCounter.ToString)
                    Else
                        ' Key prefix "Message_Counter_ScanFaxCounter." followed by the member
                        ' name.
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & nEnumScanFaxCounter.ToString, "", ""))
                        lvitem.SubItems.Add(lTempScanFaxCounter.ToString)
                    End If
                Else
                    lvitem.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & nEnumScanFaxCounter.ToString, "", ""))
                    lvitem.SubItems.Add(lTempScanFaxCounter.ToString)
                End If

            End If
        Next

        'PaperSheetCounter 総枚数
        Dim strPaperSheetBlackCounteName As String
        Dim strPaperSheetFullColorCounterName As String
        Dim strPaperSheetDoubleCounterColorName As String
        Dim strPaperSheetCounterUnit As String = "-"
        Dim strPrnter As String
        ' The heading on the first paper-sheet total row, the black one. The full-colour and
        ' two-colour total rows under it pass an empty first cell.
        strPrnter = CResource.GetResource("Message_Counter_PaperSheetCounter", "", "")
        strPaperSheetBlackCounteName = CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorCounterTotal", "", "")
        strPaperSheetFullColorCounterName = CResource.GetResource("Message_Counter_PaperSheetCounter.FullClolrCounterTotal", "", "")
        strPaperSheetDoubleCounterColorName = CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorCounterTotal", "", "")

        ' The black total row is added for every device, monochrome or not.
        lvitem = lstCounter.Items.Add(strPrnter)
        lvitem.SubItems.Add(strPaperSheetBlackCounteName)
        lvitem.SubItems.Add(strTotalPrintUnit)
        ' The total is the PrintPageTotal entry of the black list. It is shown whatever its value,
        ' with no check for negative numbers.
        lvitem.SubItems.Add((PaperSheetBlackInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType.PrintPageTotal)).ToString)

        ' The full-colour and two-colour totals are added only on colour devices.
        If blnIsMonoMachine = False Then
            lvitem = lstCounter.Items.Add("")
            lvitem.SubItems.Add(strPaperSheetFullColorCounterName)
            lvitem.SubItems.Add(strTotalPrintUnit)
            lvitem.SubItems.Add(PaperSheetFullColorInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)

            lvitem = lstCounter.Items.Add("")
            lvitem.SubItems.Add(strPaperSheetDoubleCounterColorName)
            lvitem.SubItems.Add(strTotalPrintUnit)
            lvitem.SubItems.Add(PaperSheetDoubleColorInfoList.GetByType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)
        End If

        'PaperSheetBlackCounter
        Dim strPaperSheetBlackTitle As String
        ' The subheading in the second cell of the first black row that has a value. It is cleared
        ' after that row.
        strPaperSheetBlackTitle = CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorPaper", "", "")

        ' The per-type black rows use EPaperSheetType with GetByType on non-A4 devices, and
        ' EPaperSheetTypeA4 with GetByTypeA4 on A4 devices.
        If (MyBase.m_DeviceInfo.IsA4Device() = False) Then
            ' GetValues returns an untyped Array. CType turns it into a typed array so that it can
            ' be indexed below.
            Dim arrPaperSheetBlack As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType() = CType([Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType)), v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType())
            Dim nEnumPaperSheetBlack As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType
            Dim lTempPaperSheetBlack As Long = -1
            Dim nIndexPaperSheetBlack As Integer
            ' Starts at index 1, so element 0, the member with the lowest underlying value, is
            ' never queried in this loop. With five members, indices 1 to 4 are read.
            For nIndexPaperSheetBlack = 1 To arrPaperSheetBlack.Length - 1
                nEnumPaperSheetBlack = arrPaperSheetBlack(nIndexPaperSheetBlack)

                lTempPaperSheetBlack = PaperSheetBlackInfoList.GetByType(nEnumPaperSheetBlack)

                ' Only values of zero or more make a row. Negative values leave the type out.
                If lTempPaperSheetBlack >= 0 Then
                    ' The first cell is always empty here. The group heading was already placed on
                    ' the paper-sheet total row above.
                    lvitem = lstCounter.Items.Add("")
                    lvitem.SubItems.Add(strPaperSheetBlackTitle)
                    strPaperSheetBlackTitle = String.Empty
                    ' The third cell is looked up under "Message_Counter_BlackColorCounter."
                    ' followed by the member name.
                    lvitem.SubItems.Add(CResource.GetResource("Message_Counter_BlackColorCounter." & nEnumPaperSheetBlack.ToString, "", ""))
                    lvitem.SubItems.Add(lTempPaperSheetBlack.ToString)
                End If
            Next

        Else
            ' The same pass over the A4 enum. Its element 0 is skipped in the same way.
            Dim arrPaperSheetBlack As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4() = CType([Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4)), v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4())
            Dim nEnumPaperSheetBlack As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4
            Dim lTempPaperSheetBlack As Long = -1
            Dim nIndexPaperSheetBlack As Integer
            For nIndexPaperSheetBlack = 1 To arrPaperSheetBlack.Length - 1
                nEnumPaperSheetBlack = arrPaperSheetBlack(nIndexPaperSheetBlack)

                ' A4 counterpart of the lookup above. A negative value skips the row.
                lTempPaperSheetBlack = PaperSheetBlackInfoList.GetByTypeA4(nEnumPaperSheetBlack)

                If lTempPaperSheetBlack >= 0 Then
                    lvitem = lstCounter.Items.Add("")
                    lvitem.SubItems.Add(strPaperSheetBlackTitle)
                    strPaperSheetBlackTitle = String.Empty
                    lvitem.SubItems.Add(CResource.GetResource("Message_Counter_BlackColorCounter." & nEnumPaperSheetBlack.ToString, "", ""))
                    lvitem.SubItems.Add(lTempPaperSheetBlack.ToString)
                End If
            Next
        End If

        'PaperSheetFullColorCounter
        Dim strPaperSheetFullColorTitle As String
        ' Monochrome devices skip the whole full-colour group, subheading included.
        If (blnIsMonoMachine = False) Then
            strPaperSheetFullColorTitle = CResource.GetResource("Message_Counter_PaperSheetCounter.FullColorPaper", "", "")
            ' Chooses the same enum and accessor pairs as the black group, but reads them from the
            ' full-colour list.
            If (MyBase.m_DeviceInfo.IsA4Device() = False) Then
                Dim arrPaperSheetFullColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType() = CType([Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType)), v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType())
                Dim nEnumPaperSheetFullColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType
                Dim lTempPaperSheetFullColor As Long = -1
                Dim nIndexPaperSheetFullColor As Integer
                ' Again starts at index 1, so the member with the lowest value is left out.
                For nIndexPaperSheetFullColor = 1 To arrPaperSheetFullColor.Length - 1
                    nEnumPaperSheetFullColor = arrPaperSheetFullColor(nIndexPaperSheetFullColor)

                    ' A negative value from the full-colour list leaves that type out.
                    lTempPaperSheetFullColor = PaperSheetFullColorInfoList.GetByType(nEnumPaperSheetFullColor)

                    If lTempPaperSheetFullColor >= 0 Then
                        lvitem = lstCounter.Items.Add("")
                        lvitem.SubItems.Add(strPaperSheetFullColorTitle)
                        ' The full-colour subheading is shown on the first full-colour row with a
                        ' value and then cleared.
                        strPaperSheetFullColorTitle = String.Empty
                        ' Labels use the prefix "Message_Counter_FullColorCounter.". The same
                        ' member name therefore maps to a different resource key than in the black
                        ' group.
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_FullColorCounter." & nEnumPaperSheetFullColor.ToString, "", ""))
                        lvitem.SubItems.Add(lTempPaperSheetFullColor.ToString)
                    End If
                Next
            Else
                ' The A4 full-colour pass. The enum element at index 0 is skipped here as well.
                Dim arrPaperSheetFullColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4() = CType([Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4)), v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4())
                Dim nEnumPaperSheetFullColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4
                Dim lTempPaperSheetFullColor As Long = -1
                Dim nIndexPaperSheetFullColor As Integer
                For nIndexPaperSheetFullColor = 1 To arrPaperSheetFullColor.Length - 1
                    nEnumPaperSheetFullColor = arrPaperSheetFullColor(nIndexPaperSheetFullColor)

                    ' GetByTypeA4 on the full-colour list. Values below zero are not shown.
                    lTempPaperSheetFullColor = PaperSheetFullColorInfoList.GetByTypeA4(nEnumPaperSheetFullColor)

                    If lTempPaperSheetFullColor >= 0 Then
                        lvitem = lstCounter.Items.Add("")
                        lvitem.SubItems.Add(strPaperSheetFullColorTitle)
                        strPaperSheetFullColorTitle = String.Empty
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_FullColorCounter." & nEnumPaperSheetFullColor.ToString, "", ""))
                        lvitem.SubItems.Add(lTempPaperSheetFullColor.ToString)
                    End If
                Next
            End If

        End If

        'PaperSheetDoubleColorCounter
        Dim strPaperSheetDoubleColorTitle As String
        ' The two-colour group, like the full-colour group, is added only on colour devices.
        If (blnIsMonoMachine = False) Then
            strPaperSheetDoubleColorTitle = CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorPaper", "", "")

            ' The same enum and accessor choice as the groups above, applied to the two-colour
            ' list.
            If (MyBase.m_DeviceInfo.IsA4Device() = False) Then
                Dim arrPaperSheetDoubleColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType() = CType([Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType)), v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType())
                Dim nEnumPaperSheetDoubleColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType
                Dim lTempPaperSheetDoubleColor As Long = -1
                Dim nIndexPaperSheetDoubleColor As Integer
                ' Index 0 of the enum array is again excluded.
                For nIndexPaperSheetDoubleColor = 1 To arrPaperSheetDoubleColor.Length - 1
                    nEnumPaperSheetDoubleColor = arrPaperSheetDoubleColor(nIndexPaperSheetDoubleColor)

                    lTempPaperSheetDoubleColor = PaperSheetDoubleColorInfoList.GetByType(nEnumPaperSheetDoubleColor)

                    ' Rows only for two-colour counters that report zero or more.
                    If lTempPaperSheetDoubleColor >= 0 Then
                        lvitem = lstCounter.Items.Add("")
                        lvitem.SubItems.Add(strPaperSheetDoubleColorTitle)
                        strPaperSheetDoubleColorTitle = String.Empty
                        ' Labels use the prefix "Message_Counter_DoubleColorCounter." followed by
                        ' the member name.
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_DoubleColorCounter." & nEnumPaperSheetDoubleColor.ToString, "", ""))
                        lvitem.SubItems.Add(lTempPaperSheetDoubleColor.ToString)
                    End If
                Next
            Else
                ' The A4 two-colour pass, starting at index 1 like every other per-type pass.
                Dim arrPaperSheetDoubleColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4() = CType([Enum].GetValues(GetType(v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4)), v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4())
                Dim nEnumPaperSheetDoubleColor As v4.DataObjectV67.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4
                Dim lTempPaperSheetDoubleColor As Long = -1
                Dim nIndexPaperSheetDoubleColor As Integer
                For nIndexPaperSheetDoubleColor = 1 To arrPaperSheetDoubleColor.Length - 1
                    nEnumPaperSheetDoubleColor = arrPaperSheetDoubleColor(nIndexPaperSheetDoubleColor)

                    ' GetByTypeA4 on the two-colour list. Negative values drop the row.
                    lTempPaperSheetDoubleColor = PaperSheetDoubleColorInfoList.GetByTypeA4(nEnumPaperSheetDoubleColor)

                    If lTempPaperSheetDoubleColor >= 0 Then
                        lvitem = lstCounter.Items.Add("")
                        lvitem.SubItems.Add(strPaperSheetDoubleColorTitle)
                        strPaperSheetDoubleColorTitle = String.Empty
                        lvitem.SubItems.Add(CResource.GetResource("Message_Counter_DoubleColorCounter." & nEnumPaperSheetDoubleColor.ToString, "", ""))
                        lvitem.SubItems.Add(lTempPaperSheetDoubleColor.ToString)
                    End If
                Next
            End If
        End If

        '2009/04/27 ADD END

        Dim strBySizeCounterTitle As String
        Dim strBySizeCounterSize As String
        Dim strBySizeCounterPaperType As String
        ' The per-size heading. It goes on the first row that passes the filter below, not
        ' necessarily on entry 0.
        strBySizeCounterTitle = CResource.GetResource("Message_Counter_BySizeCounter", "", "")
        Dim Index As Integer
        ' Entries are visited by index from 0 to Count - 1, in the list's own order. An empty list
        ' adds no rows, and the heading is not shown either.
        For Index = 0 To BySizeCounterInfoList.Count - 1
            With BySizeCounterInfoList.Item(Index)
                ' The size text comes from the resource key "Message_Counter_BySize." plus the
                ' entry's SizeCode.
                strBySizeCounterSize = CResource.GetResource("Message_Counter_BySize." & .SizeCode, "", "")
                ' The paper-type text may be a tray name instead of a resource string.
                ' SetPaperType makes that choice from the code and the device's tray list.
                strBySizeCounterPaperType = SetPaperType(.PaperType)
                ' A row is added only when both the size text and the paper-type text are not
                ' Nothing and neither contains the text "DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin".
                ' An entry that fails either test is left out of the list entirely rather than
                ' shown with a blank cell.
                If strBySizeCounterSize IsNot Nothing AndAlso strBySizeCounterPaperType IsNot Nothing AndAlso strBySizeCounterPaperType.IndexOf("DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin") < 0 AndAlso strBySizeCounterSize.IndexOf("DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin") < 0 Then
                    ' The layout here is heading, size, paper type, count. The per-size group has
                    ' no separate item-name column.
                    lvitem = lstCounter.Items.Add(strBySizeCounterTitle)
                    ' Cleared only after a row is actually added, so entries that are filtered out
                    ' do not use up the heading.
                    strBySizeCounterTitle = String.Empty
                    lvitem.SubItems.Add(strBySizeCounterSize)
                    lvitem.SubItems.Add(strBySizeCounterPaperType)
                    ' The entry's Count goes in as the value cell.
                    lvitem.SubItems.Add(.Count)
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' 再描画
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()
        lstCounter.Items.Clear()
        updateDisplay()
    End Sub
    ''' <summary>
    ''' Returns the text for the paper-type cell of a per-size row. CustomPaper1 to CustomPaper20
    ''' show the name of the matching input tray, or their own label when the device reports no
    ''' such tray. Any other code is looked up under
    ''' Message_Counter_PaperType followed by the code.
    ''' </summary>
    Private Function SetPaperType(ByVal sPaperType As String) As String

        ' Each CustomPaperN case maps to tray index N - 1. For example, with three trays,
        ' CustomPaper2 returns TrayList(1).Name, while CustomPaper5 fails the Count > 4 test and
        ' falls back to its resource.
        Select Case sPaperType

            ' CustomPaper1 uses the first tray. Count > 0 ensures that index 0 exists before it is
            ' read.
            Case "CustomPaper1"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 0 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name
                Else
                    ' The fallback key is joined with an underscore
                    ' ("Message_Counter_PaperType_CustomPaper1"), whereas Case Else uses a dot.
                    ' The two fallbacks therefore read different keys.
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper1", "", "")
                End If

            ' CustomPaper2 needs at least two trays, so that index 1 exists.
            Case "CustomPaper2"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 1 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(1).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper2", "", "")
                End If

            ' CustomPaper3 needs Count > 2 before reading index 2.
            Case "CustomPaper3"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 2 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(2).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper3", "", "")
                End If

            ' CustomPaper4 reads index 3 only when there are at least four trays.
            Case "CustomPaper4"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 3 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(3).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper4", "", "")
                End If

            ' CustomPaper5 requires five or more trays for index 4.
            Case "CustomPaper5"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 4 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(4).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper5", "", "")
                End If

            ' CustomPaper6 requires six or more trays for index 5.
            Case "CustomPaper6"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 5 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(5).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper6", "", "")
                End If

            ' CustomPaper7 requires seven or more trays for index 6.
            Case "CustomPaper7"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 6 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(6).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper7", "", "")
                End If

            ' CustomPaper8 requires eight or more trays for index 7.
            Case "CustomPaper8"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 7 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(7).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper8", "", "")
                End If

            ' CustomPaper9 requires nine or more trays for index 8.
            Case "CustomPaper9"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 8 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(8).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper9", "", "")
                End If

            ' CustomPaper10 requires ten or more trays for index 9.
            Case "CustomPaper10"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 9 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(9).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper10", "", "")
                End If

            ' CustomPaper11 requires eleven or more trays for index 10.
            Case "CustomPaper11"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 10 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(10).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper11", "", "")
                End If

            ' CustomPaper12 requires twelve or more trays for index 11.
            Case "CustomPaper12"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 11 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(11).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper12", "", "")
                End If

            ' CustomPaper13 requires thirteen or more trays for index 12.
            Case "CustomPaper13"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 12 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(12).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper13", "", "")
                End If

            ' CustomPaper14 requires fourteen or more trays for index 13.
            Case "CustomPaper14"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 13 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(13).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper14", "", "")
                End If

            ' CustomPaper15 requires fifteen or more trays for index 14.
            Case "CustomPaper15"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 14 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(14).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper15", "", "")
                End If

            ' CustomPaper16 requires sixteen or more trays for index 15.
            Case "CustomPaper16"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 15 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(15).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper16", "", "")
                End If

            ' CustomPaper17 requires seventeen or more trays for index 16.
            Case "CustomPaper17"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 16 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(16).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper17", "", "")
                End If

            ' CustomPaper18 requires eighteen or more trays for index 17.
            Case "CustomPaper18"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 17 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(17).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper18", "", "")
                End If

            ' CustomPaper19 requires nineteen or more trays for index 18.
            Case "CustomPaper19"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 18 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(18).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper19", "", "")
                End If

            ' CustomPaper20 is the highest code mapped to a tray. It needs twenty or more trays
            ' for index 19.
            Case "CustomPaper20"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 19 Then

                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(19).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper20", "", "")
                End If

            ' Every other code, including names such as CustomPaper21, lands here. The code is
            ' appended after a dot, so "CustomPaper21" is looked up as
            ' "Message_Counter_PaperType.CustomPaper21".
            Case Else
                Return CResource.GetResource("Message_Counter_PaperType." & sPaperType, "", "")
        End Select

    End Function
End Class
End Namespace
