' Works out an edit flag for each admin function tree node listed in FunctionValueArray and writes
' it into the caller's enmEditFlag array at the same index. When a child view is open for a node,
' that view's ReviewSubItem supplies the flag. Otherwise the flag comes from myAdminErrorList, and
' an EN_MODIFY result is raised to EN_EDIT when the node's part of objDevice.DeviceData differs,
' by Equals, from the same part of objDevice.DeviceDataB02. FunctionValueArray, myAbstractMfpView
' and enmEditFlag are read as parallel arrays, so one index ties a node type, its view and its
' result together. The shared fields myModifiedNetware and myModifiedAppleTalk are also refreshed
' while the flags are built.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.Network.LDAP
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.PowerManage
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Update Admin Node"

        ''' <summary>
        ''' Update data of cParametorInfo to child Mdi.
        ''' </summary>
        ''' <param name="enmEditFlag">Edit type</param>
        ''' <param name="objDevice">Device</param>
        Private Sub UpdateAdminNode(ByVal enmEditFlag As EEditFlag(), ByVal objDevice As DataObjectV40.CDevice)
            ' Walks every slot of FunctionValueArray from 0 to its upper bound. For example, three
            ' nodes give UBound 2 and indices 0, 1 and 2. enmEditFlag and myAbstractMfpView are
            ' indexed with the same counter, so both must have at least as many elements as
            ' FunctionValueArray, or the indexing throws IndexOutOfRangeException. The array is
            ' passed ByVal, but arrays are reference types, so every element written here is seen
            ' by the caller after the call.
            For indexArray As Integer = 0 To UBound(Me.FunctionValueArray, 1)
                ' Resets the slot before any branch runs. Any value the caller left there is
                ' discarded, and a node type that no Case below matches ends with EN_NO_EDIT.
                enmEditFlag(indexArray) = EEditFlag.EN_NO_EDIT
                ' The node type chooses the branch below. The view in myAbstractMfpView at the
                ' same index is assumed to belong to this node, which is why each branch casts it
                ' to the one view class for that type.
                Dim enmNodeType As CiOpPh10PluginTypes.FunctionTreeNodeType = Me.FunctionValueArray(indexArray)

                ' Most branches follow one pattern: an open view decides the flag; a closed view
                ' falls back to the error list flag, then to a data comparison. The casts use
                ' CType, so a view of another class at this index raises InvalidCastException.
                Select Case enmNodeType
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminRootType
                        ' When the root view is open, its ReviewSubItem result becomes the flag
                        ' for the root node.
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpAdminSetting).ReviewSubItem
                        Else
                            ' With no open view, the error list flag is kept as it is. No device
                            ' data is compared for the root node, so an EN_MODIFY result from the
                            ' list is never raised to EN_EDIT here.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The online support view, when open, reports its own flag through
                            ' ReviewSubItem, and no data comparison is done.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpOnlineSupportSetting).ReviewSubItem
                        Else
                            ' Without a view, the error list gives the starting flag. Only an
                            ' EN_MODIFY start leads on to the contact comparison below; any other
                            ' value is returned unchanged.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole GeneralContact object from DeviceData against
                                ' the one in DeviceDataB02. For example, if only one contact field
                                ' differs and the type's Equals covers that field, the flag
                                ' becomes EN_EDIT; if the objects are equal, it stays EN_MODIFY.
                                ' Both paths down to GeneralContact must be non-null, or the
                                ' property chain throws.
                                Dim objGeneralContact As CGeneralContact = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact
                                If Not objGeneralContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objGeneralContact = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The scanner view, when open, decides the flag alone through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpScannerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag. The five scan fields below are
                            ' compared only when that flag is EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The five checks below are separate Ifs rather than an ElseIf
                                ' chain, and each can only set EN_EDIT. Their order therefore has
                                ' no effect on the result. For example, if only CompressJpeg
                                ' differs, the third check sets EN_EDIT and the later equal fields
                                ' leave it there.
                                Dim objScan As CScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                                'Get Data
                                Dim strPanelLockTimeOut As String = objScan.ScanFunction.RealTwainDefault.PanelLockTimeOut
                                If Not strPanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                strPanelLockTimeOut = Nothing
                                ' Compares only the mono compression setting, not the whole Scan
                                ' object, so scan fields outside these five never affect the flag.
                                If Not objScan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                ' Checks the JPEG compression setting the same way, independently
                                ' of the mono result.
                                If Not objScan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                ' Compact PDF quality is the fourth field; a difference here alone
                                ' is enough for EN_EDIT.
                                If Not objScan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                ' Only the IsEnable value of ScanToUsb is compared; other
                                ' ScanToUsb members are not looked at.
                                If Not objScan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                'Dispose Data

                                objScan = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The fax root view, when open, reports its flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpFaxSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag. The fax fields are compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Uses an ElseIf chain, so the first differing field sets EN_EDIT
                                ' and the remaining comparisons are skipped. For example, a
                                ' differing FaxID sets EN_EDIT without reading FaxSender. If
                                ' FaxID, FaxSender and Information match but CircuitParameter
                                ' differs, the last branch sets EN_EDIT. MultiLinesSetting is not
                                ' checked here; the multi-line node has its own case.
                                Dim objPermanentFax As CPermanentFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax
                                ' FaxID is compared by its ID member rather than as a whole
                                ' object.
                                If Not objPermanentFax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                ElseIf Not objPermanentFax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                ElseIf Not objPermanentFax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                ElseIf Not objPermanentFax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objPermanentFax = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The multi-line view, when open, supplies the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpMultiLineSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag, and compares data only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole MultiLinesSetting object under the fax
                                ' settings, with the type's own Equals.
                                Dim objPermanentFax As CMultiLinesSetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
                                If Not objPermanentFax.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objPermanentFax = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' ReviewSubItem is called as a statement, so its result is discarded
                            ' here, and the flag is fixed below.
                            CType(Me.myAbstractMfpView(indexArray), MfpSecurityInfo).ReviewSubItem()
                        End If
                        ' The security root always ends as EN_MODIFY, whether or not a view is
                        ' open. myAdminErrorList is not consulted for this node.
                        enmEditFlag(indexArray) = EEditFlag.EN_MODIFY

                        'Power Manage

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' As with security, the power management root view is asked to review
                            ' its sub items, but its result is not used.
                            CType(Me.myAbstractMfpView(indexArray), MfpPawerManageInfo).ReviewSubItem()
                        End If
                        ' The power management root is always flagged EN_MODIFY, with no error
                        ' list lookup and no data comparison.
                        enmEditFlag(indexArray) = EEditFlag.EN_MODIFY

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The sleep setting view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpSleepSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the Power data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole Power object of the permanent settings with
                                ' the type's Equals.
                                Dim objPermanentFax As CPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power
                                If Not objPermanentFax.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objPermanentFax = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The weekly timer view, when open, reports its own flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpWeeklyTimerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; WeeklyTimer is compared only when
                            ' it is EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole WeeklyTimer object; a difference raises
                                ' EN_MODIFY to EN_EDIT.
                                Dim objPermanentFax As CWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                                If Not objPermanentFax.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objPermanentFax = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The operating day view, when open, decides the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpRunSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the working day data is compared
                            ' only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The operating day node is checked against WorkingDaySetting in
                                ' the permanent settings.
                                Dim objPermanentFax As CWorkingDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                                If Not objPermanentFax.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objPermanentFax = Nothing
                            End If
                        End If

                        'Network
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The network root view reviews its sub items, but the result is
                            ' discarded.
                            CType(Me.myAbstractMfpView(indexArray), MfpNetworkInfo).ReviewSubItem()
                        End If
                        ' The network root is always flagged EN_MODIFY, like the security, power
                        ' management and IP filter roots.
                        enmEditFlag(indexArray) = EEditFlag.EN_MODIFY

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminDnsType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The DNS view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpDnsSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the DNS data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' DNS data sits under TcpipGeneral, not directly under
                                ' NetworkSetting like most network nodes here.
                                Dim objDns As CDns = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                                If Not objDns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objDns = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminRawType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The raw port view, when open, reports the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpRawSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the RawPort data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole RawPort object between the two device data
                                ' sets.
                                Dim objCRawPort As CRawPort = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort
                                If Not objCRawPort.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objCRawPort = Nothing
                            End If
                        End If

                        'Ip Filter

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The IP filtering root view reviews its sub items, but the result is
                            ' not used.
                            CType(Me.myAbstractMfpView(indexArray), MfpIPFilteringInfo).ReviewSubItem()
                        End If
                        ' The IP filtering root is always flagged EN_MODIFY, whatever its view or
                        ' the error list reports.
                        enmEditFlag(indexArray) = EEditFlag.EN_MODIFY

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The admission list view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpAdmissionSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the admission data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Admission and Rejection are compared in separate cases, so a
                                ' change to one only affects its own node's flag.
                                Dim objAdmission As CAdmission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission
                                If Not objAdmission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objAdmission = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The rejection view, when open, reports its own flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpRejectionSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the rejection data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole Rejection object under IPFiltering.
                                Dim objRejection As CRejection = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection
                                If Not objRejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objRejection = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The NetWare view, when open, supplies the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpNetwereSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the NetWare data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole NetWare object between DeviceData and
                                ' DeviceDataB02.
                                Dim objNetWare As CNetWare = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare
                                If Not objNetWare.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objNetWare = Nothing
                            End If
                        End If
                        ' Runs after either path, so myModifiedNetware follows the final flag
                        ' whether it came from the view or the data comparison. Only EN_EDIT sets
                        ' it True; EN_MODIFY or EN_NO_EDIT set it False. If no NetWare node is
                        ' listed, this field keeps whatever value it had before the call.
                        If enmEditFlag(indexArray) = EEditFlag.EN_EDIT Then
                            myModifiedNetware = True
                        Else
                            myModifiedNetware = False
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIppType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The IPP view, when open, decides the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpIppSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the Ipp data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole Ipp object of the network settings.
                                Dim objCIpp As CIpp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp
                                If Not objCIpp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objCIpp = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminFtpType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The FTP view, when open, reports the flag through ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpFtpSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the FTP data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The FTP node is checked against the FtpClient settings.
                                Dim objCFTP As CFtpClient = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient
                                If Not objCFTP.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objCFTP = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The SNMP view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpSnmpSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the SNMP data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole Snmp object; any difference found by its
                                ' Equals gives EN_EDIT.
                                Dim objSnmp As CSnmp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp
                                If Not objSnmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objSnmp = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmbType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The SMB view, when open, reports the flag through ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpSmbSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the WindowsNetwork data is compared
                            ' only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The SMB node is checked against the WindowsNetwork settings
                                ' object.
                                Dim objWindowsNetwork As CWindowsNetwork = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                                If Not objWindowsNetwork.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objWindowsNetwork = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The AppleTalk view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpAppleTalkSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the AppleTalk data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole AppleTalk object between the two device data
                                ' sets.
                                Dim objAppleTalk As CAppleTalk = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk
                                If Not objAppleTalk.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objAppleTalk = Nothing
                            End If
                        End If
                        ' Like the NetWare case, this sets myModifiedAppleTalk from the final flag
                        ' of either path: True only for EN_EDIT, False otherwise. The field is
                        ' left untouched when no AppleTalk node is listed.
                        If enmEditFlag(indexArray) = EEditFlag.EN_EDIT Then
                            myModifiedAppleTalk = True
                        Else
                            myModifiedAppleTalk = False
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The Bonjour view, when open, reports the flag through ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpBonjourSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the Bonjour data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole Bonjour object of the network settings.
                                Dim objBonjour As CBonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour
                                If Not objBonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objBonjour = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The LDAP view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpLdapSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the LDAP fields are compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares only DefaultServer and then IsEnable, in an ElseIf
                                ' chain. ServerList entries are left to the five LDAP server
                                ' nodes, so a change to a server entry does not mark this node.
                                Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If Not objLdap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                ElseIf Not objLdap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objLdap = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' All five LDAP server nodes share the MfpServerSetting view class.
                            ' Each open view reports its own flag.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpServerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; ServerList entry 0 is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Server 1 maps to ServerList index 0, and so on up to Server 5 at
                                ' index 4. ServerList in both device data sets must therefore hold
                                ' at least five entries when these nodes are listed without open
                                ' views.
                                Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If Not objLdap.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0)) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objLdap = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpServerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag for the second server node; its
                            ' entry is compared only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Server 2 compares ServerList(1) only, so changes to other server
                                ' entries do not affect this node.
                                Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If Not objLdap.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1)) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objLdap = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpServerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag for the third server node; its entry
                            ' is compared only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Server 3 compares ServerList(2) only.
                                Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If Not objLdap.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2)) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objLdap = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpServerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag for the fourth server node; its
                            ' entry is compared only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Server 4 compares ServerList(3) only.
                                Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If Not objLdap.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3)) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objLdap = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpServerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag for the fifth server node; its entry
                            ' is compared only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Server 5 compares ServerList(4), the highest index read from
                                ' ServerList here.
                                Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If Not objLdap.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4)) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objLdap = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The e-mail SMTP view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpEmailSmtpSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the MailSend data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The SMTP node is checked against the MailSend settings.
                                Dim objMailSend As CMailSend = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend
                                If Not objMailSend.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objMailSend = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The e-mail POP view, when open, reports the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpEmailPopSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the MailReceive data is compared
                            ' only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The POP node is checked against the MailReceive settings.
                                Dim objMailReceive As CMailReceive = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive
                                If Not objMailReceive.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objMailReceive = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The TCP socket view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpTcpSocketSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the TcpSocket data is compared only
                            ' on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole TcpSocket object of the network settings.
                                Dim objTcpSocket As CTcpSocket = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket
                                If Not objTcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objTcpSocket = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The time compensation view, when open, reports the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpTimeCompensationSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the Ntp data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The time compensation node is checked against the Ntp settings.
                                Dim objNtp As CNtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp
                                If Not objNtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objNtp = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The reference group view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpReferGroupSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the group list is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares ReferLicenceGroupList under the permanent
                                ' ReferLicenceSetting, not under the network settings.
                                Dim objReferGroupSetting As CReferLicenceGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList
                                If Not objReferGroupSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objReferGroupSetting = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The S/MIME view, when open, reports the flag through ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpSmimeSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the Smime data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole Smime object of the network settings.
                                Dim objSmimeSetting As CSmimeSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime
                                If Not objSmimeSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objSmimeSetting = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The view's ReviewSubItem still runs, but the value it stores is
                            ' overwritten on the next line.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpIpV6AddressInfo).ReviewSubItem
                        End If
                        ' The IPv6 address node therefore always ends as EN_MODIFY, whether or not
                        ' its view is open, and the error list is not consulted.
                        enmEditFlag(indexArray) = EEditFlag.EN_MODIFY

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The SMTP receive view, when open, supplies the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpMailReseiveSmtpSetting).ReviewSubItem
                        Else
                            ' With no view, the error list flag is returned as it is. No device
                            ' data is compared for this node, so EN_MODIFY is never raised to
                            ' EN_EDIT here.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                        End If

                        'Ipsec

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The IPsec view, when open, decides the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpIpSecSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the Ipsec data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' IPsec data sits under TcpipGeneral, like DNS.
                                Dim objIpsec As CIpsec = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                                If Not objIpsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objIpsec = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The WebDAV server view, when open, reports the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpWebDavServerSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the WebDAV server data is compared
                            ' only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' The WebDAV server settings are read from under Http, while the
                                ' next case reads WebDav directly from NetworkSetting.
                                Dim objWebDavServerSetting As CWebDavServerSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting
                                If Not objWebDavServerSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objWebDavServerSetting = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The WebDAV view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpWebDavSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the WebDav data is compared only on
                            ' EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares the whole WebDav object of the network settings.
                                Dim objWebDav As CWebDavSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav
                                If Not objWebDav.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objWebDav = Nothing
                            End If
                        End If
                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The web service view, when open, reports the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpWebServiceSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the web service data is compared
                            ' only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Reads WebService.WebService; the print and scan service nodes
                                ' below compare sibling members of the same WebService object.
                                Dim objWebService As CWebService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService
                                If Not objWebService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objWebService = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The print service view, when open, supplies the flag alone.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpPrintServiceSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the PrintService data is compared
                            ' only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares only the PrintService member, so a change to the scan
                                ' service does not mark this node.
                                Dim objPrintService As CPrintService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService
                                If Not objPrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objPrintService = Nothing
                            End If
                        End If

                    Case CiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                        If Me.myAbstractMfpView(indexArray) IsNot Nothing Then
                            ' The scan service view, when open, reports the flag through
                            ' ReviewSubItem.
                            enmEditFlag(indexArray) = CType(Me.myAbstractMfpView(indexArray), MfpScanServiceSetting).ReviewSubItem
                        Else
                            ' Starts from the error list flag; the ScanService data is compared
                            ' only on EN_MODIFY.
                            enmEditFlag(indexArray) = myAdminErrorList.GetEditFlag(enmNodeType)
                            If enmEditFlag(indexArray) = EEditFlag.EN_MODIFY Then
                                ' Compares only the ScanService member of WebService, the last
                                ' data comparison made for any node.
                                Dim objScanService As CScanService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService
                                If Not objScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) Then
                                    enmEditFlag(indexArray) = EEditFlag.EN_EDIT
                                End If
                                objScanService = Nothing
                            End If
                        End If

                End Select
            Next indexArray
        End Sub

#End Region
    End Class
End Namespace
