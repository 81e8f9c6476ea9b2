' Works out, for each admin-setting node of the function tree, whether that node's settings need
' sending to the device, and writes one EEditFlag per node into an array the caller supplies.
' UpdateAdminNode walks FunctionValueArray and the parallel myAbstractMfpView array by index. When
' a node's view object exists, that view's ReviewSubItem decides the flag. Otherwise the flag
' comes from myAdminErrorList, and when that reports NO_MODIFY it comes from comparing the node's
' section of objDevice.DeviceData with the same section of DeviceDataB02, where a difference
' raises it to NEED_CHANGE. The same pass also refreshes the class fields myModifiedNetware and
' myModifiedAppleTalk from the flags of those two nodes.
Imports DRADEVIO.bt.psa.v4.DataContainer
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.PublicOpenLdap
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Management.DeviceSearch
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Management.OfficeSearch
Imports DRADEVIO.bt.psa.v4.PluginAppInterfaceV41.PSA
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Convert
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.PowerManage
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.Network.LDAP
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Private Method"

        ''' <summary>
        ''' Fills enmEditFlag in place and returns nothing. The caller must pass an array with at
        ''' least UBound(FunctionValueArray) + 1 slots, because index i of FunctionValueArray,
        ''' myAbstractMfpView and enmEditFlag all describe the same tree node. objDevice supplies
        ''' both data sets used by the comparisons, DeviceData and DeviceDataB02; every property on
        ''' a compared path must be non-Nothing on both sides, or the member access throws
        ''' NullReferenceException.
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As EEditFlag, ByVal objDevice As CDevice)
            Dim i As Integer

            ' UBound gives the last index, so a five-node FunctionValueArray runs i = 0 to 4. An
            ' empty array gives UBound = -1, so the body never runs and enmEditFlag is left
            ' exactly as passed in.
            For i = 0 To UBound(FunctionValueArray)
                ' The flag is reset before the Select so that a node type with no matching Case
                ' below ends as DONT_CHANGE, rather than keeping whatever the caller's array held
                ' from an earlier pass.
                enmEditFlag(i) = EEditFlag.DONT_CHANGE

                ' The node type alone picks both the view class used in the cast and the section
                ' of device data compared, so a node type added to the tree needs a Case here to
                ' get any flag other than DONT_CHANGE.
                Dim FunctionType As CAmrPh10PluginTypes.FunctionTreeNodeType = FunctionValueArray(i)
                Select Case FunctionType
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminRootType  '  管理者設定

                        ' A non-Nothing view means the node's page object exists, and its own
                        ' review wins over the error list and the data comparison. CType throws
                        ' InvalidCastException if the object stored at index i is of another
                        ' class, so the views must line up with FunctionValueArray by index.
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpAdminSetting)).ReviewSubItem()
                        Else
                            ' When there is no view, the root node's flag is whatever GetEditFlag
                            ' returns for this node type. No device data is compared here, unlike
                            ' most of the nodes below.
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                '確認 : 未実装のため
                            End If
                        End If

                    ' This node follows the pattern shared by most child nodes: the view's review
                    ' if a view exists, otherwise the error-list flag, refined by a data
                    ' comparison only when that flag is NO_MODIFY.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType  'オンラインサポート設定
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpOnlineSupportSetting)).ReviewSubItem()

                        Else
                            ' Any result from GetEditFlag other than NO_MODIFY is kept unchanged,
                            ' because the comparison below is skipped for it.
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                ' For this node only the GeneralContact object under
                                ' DeviceDetailInfo.DeviceGeneralInfo is compared between
                                ' DeviceData and DeviceDataB02. Other parts of the detail info do
                                ' not affect this node's flag.
                                Dim CGeneralContact As CGeneralContact = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact
                                '韓国向け対応 20150410
                                If CGeneralContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) = False Then
                                    ' The comparison can only raise the flag: on a match the
                                    ' NO_MODIFY from GetEditFlag stays, and on a difference it
                                    ' becomes NEED_CHANGE.
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                            
                        End If

                    ' The scan node compares five chosen items of PermanentSetting.Scan one by
                    ' one, rather than calling Equals on the whole CScan object as many other
                    ' nodes do with their section.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminScanType 'スキャン設定
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpScannerSetting)).ReviewSubItem()

                        Else
                            ' The five scan checks below run only when the error list reports
                            ' NO_MODIFY for the scan node type.
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CScan As CScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                                ' PanelLockTimeOut is reached through
                                ' ScanFunction.RealTwainDefault on both sides, so ScanFunction and
                                ' RealTwainDefault must exist in DeviceData and in DeviceDataB02
                                ' before this comparison runs.
                                If CScan.ScanFunction.RealTwainDefault.PanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If

                                ' Each check is its own If, so all five run. For example, if
                                ' PanelLockTimeOut matches but CompressMono differs, the flag
                                ' becomes NEED_CHANGE here, and the later matching checks do not
                                ' set it back.
                                If CScan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If

                                If CScan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If

                                If CScan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If

                                ' Only the IsEnable part of Scan.ScanToUsb counts for this node.
                                ' The box node below separately compares Box.UsbList.ScanToUsb,
                                ' which is a different path in the device data.
                                If CScan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The box node looks only at the three entries of
                    ' PermanentSetting.Box.UsbList. Other box settings do not affect its flag in
                    ' the comparison path.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminBoxSettingType ' ボックス
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpBoxSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                ' The three USB entries are compared in separate Ifs, so any one
                                ' difference, for example UsbToBox alone, gives NEED_CHANGE
                                ' whatever the other two hold.
                                Dim Cusblist As CUsbList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box.UsbList
                                'scan to usb
                                If Cusblist.ScanToUsb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.ScanToUsb) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE

                                End If
                                'Mobile Print
                                If Cusblist.UsbPrint.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbPrint) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE

                                End If
                                'USB to BOX
                                If Cusblist.UsbToBox.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbToBox) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE

                                End If
                            End If

                        End If

                    ' The fax root compares four parts of PermanentSetting.Fax. MultiLinesSetting
                    ' is not among them; the multi-line node below handles it.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType 'ファックス
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpFaxSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CPermanentFax As CPermanentFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax
                                ' The ElseIf chain stops at the first differing part. Because
                                ' every branch sets the same NEED_CHANGE, the outcome equals
                                ' checking all four. For example, with FaxID.ID equal and
                                ' FaxSender different, the result is NEED_CHANGE, and Information
                                ' and CircuitParameter are never compared.
                                If CPermanentFax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                ElseIf CPermanentFax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                ElseIf CPermanentFax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                ElseIf CPermanentFax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If

                            End If
                        End If
                    ' Multi-line settings get their own node, so a change only in
                    ' Fax.MultiLinesSetting shows up here and not on the fax root, whose
                    ' comparison skips that member.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType '複数回線(MultiLine Setting)
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpMultiLineSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CMultiLinesSetting As CMultiLinesSetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
                                ' Unlike the fax root, the whole MultiLinesSetting object is
                                ' passed to a single Equals call, so what counts as a difference
                                ' is decided by that class's Equals.
                                If Not CMultiLinesSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The security root never reports a change of its own: ReviewSubItem is called
                    ' only when a view exists, and its return value is not used.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType ' セキュリティ
                        If myAbstractMfpView(i) IsNot Nothing Then
                            CType(myAbstractMfpView(i), MfpSecurityInfo).ReviewSubItem()
                        End If

                        ' Set after the view call and outside any branch, so the security root
                        ' always ends as NO_MODIFY. This holds even with no view, and
                        ' myAdminErrorList is never consulted for this node type.
                        enmEditFlag(i) = EEditFlag.NO_MODIFY

                    ' The power-management root works like the security root. Its children, the
                    ' sleep, weekly and operating-day nodes below, carry their own flags.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType ' 省エネ
                        If myAbstractMfpView(i) IsNot Nothing Then
                            CType(myAbstractMfpView(i), MfpPawerManageInfo).ReviewSubItem() ' バックアップ対応
                        End If

                        ' Always NO_MODIFY, whatever the view's review found and whether or not a
                        ' view exists.
                        enmEditFlag(i) = EEditFlag.NO_MODIFY

                    ' The sleep node compares the whole PermanentSetting.Power object with a
                    ' single Equals call.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType '自動消灯/復帰時間設定
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpSleepSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)

                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                ' Power is read from PermanentSetting, the same branch that holds
                                ' the weekly timer and working-day data used by the next two
                                ' nodes.
                                Dim CPower As CPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power
                                If Not CPower.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The weekly-timer node compares the whole PermanentSetting.WeeklyTimer object
                    ' between the two device data sets.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType '週間設定
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpWeeklyTimerSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CWeeklyTimer As CWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                                If Not CWeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The operating-day node compares PermanentSetting.WorkingDaySetting,
                    ' following the same pattern as the weekly timer.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType '稼働日設定
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpRunSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CWorkingDaySetting As CWorkingDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                                If Not CWorkingDaySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The network root is handled like the security root. It always ends as
                    ' NO_MODIFY, and each network protocol node below decides its own flag.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType '  ネットワーク
                        If myAbstractMfpView(i) IsNot Nothing Then
                            CType(myAbstractMfpView(i), MfpNetworkInfo).ReviewSubItem() 'バックアップ対応 
                        End If

                        enmEditFlag(i) = EEditFlag.NO_MODIFY

                    ' DNS settings live under NetworkSetting.TcpipGeneral, the same parent that
                    ' the IPsec node further down reads from.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminDnsType 'DNS
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpDnsSetting)).ReviewSubItem() 'backup対応
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CDns As CDns = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                                If Not CDns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The RAW node compares NetworkSetting.RawPort as a whole object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminRawType   'RAW
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpRawSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CRawPort As CRawPort = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort
                                If Not CRawPort.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The IP filtering root always ends as NO_MODIFY. Its admission and rejection
                    ' children below carry the real flags.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType 'IPフィルタリング
                        If myAbstractMfpView(i) IsNot Nothing Then
                            CType(myAbstractMfpView(i), MfpIPFilteringInfo).ReviewSubItem() 'バックアップ対応 
                        End If

                        enmEditFlag(i) = EEditFlag.NO_MODIFY

                    ' Admission rules are compared as one object under
                    ' NetworkSetting.IPFiltering.Admission.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType '受信
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpAdmissionSetting)).ReviewSubItem() 'バックアップ対応 
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CAdmission As CAdmission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission
                                If Not CAdmission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' Rejection rules are compared the same way as admission, under
                    ' IPFiltering.Rejection.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType '拒否
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpRejectionSetting)).ReviewSubItem() 'バックアップ対応 
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CRejection As CRejection = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection
                                If Not CRejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The NetWare node is compared through the whole NetworkSetting.NetWare
                    ' object, and its final flag also feeds the myModifiedNetware field below.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType  'IPX　NetWare(Backup対応済み)
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpNetwereSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CNetWare As CNetWare = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare
                                If Not CNetWare.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                        ' myModifiedNetware mirrors this node's final flag on every visit. Only
                        ' NEED_CHANGE sets it True; NO_MODIFY, DONT_CHANGE or any other result
                        ' clears it. If FunctionValueArray has no NetWare node, the field keeps
                        ' its earlier value.
                        If enmEditFlag(i) = EEditFlag.NEED_CHANGE Then
                            myModifiedNetware = True
                        Else : myModifiedNetware = False

                        End If

                    ' The print services port node compares NetworkSetting.Ipp as a whole object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIppType 'Port(Print Services 設定)
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpIppSetting)).ReviewSubItem() 'バックアップ対応 
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cIpp As CIpp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp
                                If Not cIpp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The FTP node compares NetworkSetting.FtpClient as a whole object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFtpType  'FTP
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpFtpSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cFtpClient As CFtpClient = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient
                                If Not cFtpClient.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The SNMP node compares NetworkSetting.Snmp as a whole object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType 'SNMP
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpSnmpSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cSnmp As CSnmp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp
                                If Not cSnmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The SMB node's data lives in NetworkSetting.WindowsNetwork, so that whole
                    ' object is what decides the flag in the comparison path.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSmbType 'SMB
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpSmbSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cWindowsNetwork As CWindowsNetwork = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                                If Not cWindowsNetwork.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' AppleTalk follows the common pattern and, like NetWare, also updates a class
                    ' field from its result.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType 'Appletalk
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpAppleTalkSetting)).ReviewSubItem()

                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cAppleTalk As CAppleTalk = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk
                                If Not cAppleTalk.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If

                        End If
                        ' This check sits after the If/Else, so myModifiedAppleTalk reflects the
                        ' flag whether it came from the view or from the comparison. Any flag
                        ' other than NEED_CHANGE sets the field False.
                        If enmEditFlag(i) = EEditFlag.NEED_CHANGE Then
                            myModifiedAppleTalk = True

                        Else
                            myModifiedAppleTalk = False

                        End If


                    ' The Bonjour node compares NetworkSetting.Bonjour as a whole object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType   'Bonjour
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpBonjourSetting)).ReviewSubItem()

                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cBonjour As CBonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour
                                If Not cBonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The LDAP node covers only the general part of the settings. Each server
                    ' entry is covered by its own child node below.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapType 'LDAP
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpLdapSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' Only DefaultServer and IsEnable are compared. For example, if
                                ' both are equal but a server entry differs, this node stays
                                ' NO_MODIFY and the matching server node reports NEED_CHANGE
                                ' instead.
                                If CLdap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                ElseIf CLdap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' All five server nodes share the MfpServerSetting view class. Server node n
                    ' compares ServerList(n - 1), so this first node uses index 0.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type '1番目のサーバ
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpServerSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim objCLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' The comparison needs index 0 to exist in the ServerList of both
                                ' DeviceData and DeviceDataB02.
                                If objCLdap.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0)) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                            
                        End If

                    ' The second server node compares ServerList(1); its view is again cast to
                    ' MfpServerSetting.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type '2番目のサーバ
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpServerSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim objCLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If objCLdap.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1)) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The third server node compares ServerList(2).
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type '3番目のサーバ
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpServerSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim objCLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If objCLdap.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2)) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The fourth server node compares ServerList(3).
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type '4番目のサーバ
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpServerSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim objCLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If objCLdap.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3)) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The fifth server node compares ServerList(4), so both server lists must hold
                    ' at least five entries whenever this comparison path is reached.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type '5番目のサーバ
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpServerSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim objCLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If objCLdap.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4)) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The administrator SMTP node compares NetworkSetting.MailSend as a whole
                    ' object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType 'SMTP(管理者)
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpEmailSmtpSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cMailSend As CMailSend = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend
                                If Not cMailSend.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The POP node compares NetworkSetting.MailReceive, the receive-side
                    ' counterpart of MailSend.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType 'POP
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpEmailPopSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cMailReceive As CMailReceive = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive
                                If Not cMailReceive.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The TCP socket node compares NetworkSetting.TcpSocket as a whole object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType  'TCP ソケット
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpTcpSocketSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cTcpSocket As CTcpSocket = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket
                                If Not cTcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The time-correction node is decided by the NetworkSetting.Ntp object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType 'SNTP
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpTimeCompensationSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim cNtp As CNtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp
                                If Not cNtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The reference-group node compares ReferLicenceGroupList under
                    ' PermanentSetting.ReferLicenceSetting, not anything under NetworkSetting.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType ' 機器コントロールをこの設定で行う
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpReferGroupSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)

                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CReferLicenceGroupList As CReferLicenceGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList
                                If Not CReferLicenceGroupList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The S/MIME node compares NetworkSetting.Smime as a whole object.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType ' SMIME
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpSmimeSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)

                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CSmimeSetting As CSmimeSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime
                                If Not CSmimeSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The IPv6 address node calls ReviewSubItem when a view exists and stores its
                    ' result for a moment.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType 'IPV6 ADD
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpIpV6AddressInfo)).ReviewSubItem() ' backup対応 
                        End If
                        ' The IPv6 node is overwritten unconditionally, so it always ends as
                        ' NO_MODIFY whatever the view returned, and the error list is not
                        ' consulted for it.
                        enmEditFlag(i) = EEditFlag.NO_MODIFY

                    ' The IP fax SMTP node does no device-data comparison. Its flag is decided
                    ' only by the view's review or by the error list.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType 'IP ファクス　SMTP 
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpMailReseiveSmtpSetting)).ReviewSubItem()
                        Else
                            ' A NO_MODIFY from GetEditFlag here stays NO_MODIFY even if the two
                            ' device data sets differ.
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                        End If

                    ' IPsec settings are read from NetworkSetting.TcpipGeneral.Ipsec, beside the
                    ' DNS data compared earlier.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType 'IP SEC
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpIpSecSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim CIpsec As CIpsec = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                                If Not CIpsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The WebDAV server node compares Http.WebDavServerSetting. This is a separate
                    ' path from NetworkSetting.WebDav, which the next node compares.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType 'IP WebDav Server
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpWebDavServerSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)

                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim WebDavServer As CWebDavServerSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting
                                If Not WebDavServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The WebDAV node compares NetworkSetting.WebDav, distinct from the
                    ' HTTP-hosted server setting above.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType ' Web Dav
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpWebDavSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)
                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim WebDavServer As CWebDavSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav
                                If Not WebDavServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The three web-service nodes each compare one member of
                    ' NetworkSetting.WebService; this one compares its WebService member.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType 'Web Service	
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpWebServiceSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)

                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim WebService As CWebService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService
                                If WebService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The print service node compares the PrintService member of
                    ' NetworkSetting.WebService, independent of the other two web-service nodes.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType ' Web Service Print Service
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpPrintServiceSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)

                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim PrintService As CPrintService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService
                                If PrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                    ' The scan service node compares the ScanService member of
                    ' NetworkSetting.WebService. It is the last Case, so any node type not listed
                    ' above keeps the DONT_CHANGE set at the top of the loop.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType 'Web Service Scan Service
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = (CType(myAbstractMfpView(i), MfpScanServiceSetting)).ReviewSubItem()
                        Else
                            enmEditFlag(i) = myAdminErrorList.GetEditFlag(FunctionType)

                            '確認 : 連携できている場合
                            If enmEditFlag(i) = EEditFlag.NO_MODIFY Then
                                Dim ScanService As CScanService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService
                                If ScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) = False Then
                                    enmEditFlag(i) = EEditFlag.NEED_CHANGE
                                End If
                            End If
                        End If

                End Select
            Next

        End Sub

#End Region

    End Class
End Namespace
