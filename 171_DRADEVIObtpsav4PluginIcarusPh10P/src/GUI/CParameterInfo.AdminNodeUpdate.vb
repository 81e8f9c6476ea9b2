' Works out an edit flag for every admin-settings node of the function tree and writes it into a
' caller-supplied array, one slot per entry of FunctionValueArray. For each node, a screen object
' stored at the same index in myAbstractMfpView supplies the flag through its ReviewSubItem result
' when that object exists. Otherwise myAdminErrorList supplies a flag, and where that flag is
' MANDATORY_OK the node's section of objDevice.DeviceData is compared with the matching section of
' objDevice.DeviceDataB02. A difference turns the flag into UPDATED. Root nodes and a few grouping
' nodes always end as UNUPDATED, and node types not handled keep the DUMMY value set at the start
' of each pass.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.PowerManage
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.CIcarusPh10PluginLang
Imports CL_Ldap_Server = DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Network.LDAP.MfpServerSetting

Namespace GUI
Partial Public Class CParameterInfo
#Region "------ Setting Device Data in indiv screen"
    ''' <summary>
    ''' Fills enmEditFlag in place. Arrays are reference types, so ByVal still lets the writes reach
    ''' the caller's array. The array must have at least as many slots as FunctionValueArray, and
    ''' myAbstractMfpView must be indexable at every position of FunctionValueArray. Otherwise the
    ''' loop throws IndexOutOfRangeException. objDevice must carry both DeviceData and
    ''' DeviceDataB02, because every fallback branch reads the same path from each copy.
    ''' </summary>
    Private Sub UpdateAdminNode(ByVal enmEditFlag() As EEditFlag, ByVal objDevice As CDevice)
        Dim intIndex As Integer
        ' FunctionValueArray, myAbstractMfpView and enmEditFlag are walked as parallel arrays.
        ' Position intIndex in each one refers to the same tree node, so for five nodes indices 0
        ' to 4 are visited. An empty FunctionValueArray gives UBound of -1, and the loop body
        ' never runs.
        For intIndex = 0 To UBound(FunctionValueArray)
            ' Every slot is reset before the Select Case. A node type that no Case below matches
            ' therefore reports DUMMY instead of a value left over from an earlier call.
            enmEditFlag(intIndex) = EEditFlag.DUMMY
            Dim elem = FunctionValueArray(intIndex)
            ' Each Case first asks whether a screen object exists for this node. When one exists,
            ' its ReviewSubItem result is taken as the flag, because that screen holds the live
            ' edits. When none exists, the flag is derived from stored data through the error list
            ' and a field comparison.
            Select Case elem
                'System
                Case FunctionTreeNodeType.AdminRootType
                    ' CType on a reference type throws InvalidCastException when the stored screen
                    ' is not of the named type. Each myAbstractMfpView slot must therefore hold
                    ' the screen class that matches its node type.
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAdminSetting).ReviewSubItem()
                    Else
                        ' For the system root, the error list alone decides the flag; no data
                        ' comparison follows.
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                        End If
                    End If

                Case FunctionTreeNodeType.AdminOnLineSupportType
                    ' Online support compares only the general contact record from the device
                    ' detail info.
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpOnlineSupportSetting).ReviewSubItem()
                    Else
                        ' When the error list reports anything other than MANDATORY_OK, that value
                        ' is returned unchanged and no comparison is made. Errors therefore take
                        ' precedence over change detection.
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then


                            ' The contact is read from the edited copy, DeviceData. It is then
                            ' tested against the same path under DeviceDataB02, which every
                            ' fallback branch in this method uses as the comparison baseline.
                            Dim objAppBaseInfo As CGeneralContact = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact

                            ' The result depends on the data class's own Equals. Any difference
                            ' found there is reported as UPDATED, and equality leaves MANDATORY_OK
                            ' in place.
                            If (Not objAppBaseInfo.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact)) Then

                                enmEditFlag(intIndex) = EEditFlag.UPDATED

                            End If

                            ' This clears only the local reference; the object inside objDevice
                            ' stays as it is.
                            objAppBaseInfo = Nothing


                        End If
                    End If


                ' The scanner node compares chosen scan fields one at a time instead of the whole
                ' Scan object. A field outside this list therefore does not mark the node as
                ' updated.
                Case FunctionTreeNodeType.AdminScanType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpScannerSetting).ReviewSubItem()
                    Else
                        ' The six comparisons below use separate If blocks, not ElseIf. All of
                        ' them run, but since each can only set UPDATED, the outcome is the same
                        ' as stopping at the first difference.
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            ' objScan points at the edited copy's Scan section. Each comparison
                            ' reaches into DeviceDataB02 by the full path instead of caching a
                            ' second local.
                            Dim objScan As CScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                            ' The panel lock timeout is held as a string, so String.Equals applies
                            ' and the match is ordinal and case-sensitive. "30" and "030" count as
                            ' different.
                            Dim strPanelLockTimeOut As String = objScan.ScanFunction.RealTwainDefault.PanelLockTimeOut
                            If (Not strPanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If
                            strPanelLockTimeOut = Nothing

                            ' Mono and JPEG compression settings and compact PDF quality each go
                            ' through their own class's Equals, whatever that compares.
                            If (Not objScan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            If (Not objScan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            If (Not objScan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED

                            End If

                            ' Compact PDF operation settings are compared as a unit. A difference
                            ' here alone is enough to report the scanner node as updated.
                            If (Not objScan.CompactPDFOperationSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPDFOperationSetting)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED

                            End If

                            ' Only the IsEnable switch of scan-to-USB is compared here, not the
                            ' rest of the ScanToUsb object.
                            If (Not objScan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            ' Clears the local reference only; both device copies are left as they
                            ' are.
                            objScan = Nothing
                         End If
                    End If


                Case FunctionTreeNodeType.AdminBoxSettingType
                    ' The box node checks the USB list under PermanentSetting.Box. Its ScanToUsb
                    ' entry is separate from the Scan.ScanToUsb switch that the scanner node
                    ' checks.
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpBoxSetting).ReviewSubItem()
                    Else


                        ' Like most nodes here, the three comparisons below run only when the
                        ' error list returned MANDATORY_OK. Any USB difference then replaces that
                        ' flag with UPDATED.
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then


                        ' Although indented at the level of the If, the declaration and the three
                        ' checks sit inside the MANDATORY_OK block and close with the End If below
                        ' objUsbList.
                        Dim objUsbList As CUsbList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box.UsbList
                        If (Not objUsbList.ScanToUsb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.ScanToUsb)) Then
                            enmEditFlag(intIndex) = EEditFlag.UPDATED
                        End If
                        If (Not objUsbList.UsbPrint.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbPrint)) Then
                            enmEditFlag(intIndex) = EEditFlag.UPDATED
                        End If
                        If (Not objUsbList.UsbToBox.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbToBox)) Then
                            enmEditFlag(intIndex) = EEditFlag.UPDATED
                        End If
                        objUsbList = Nothing
                        End If

                    End If

                ' The fax root checks four parts of the permanent fax settings: the fax ID,
                ' sender, information and circuit parameters.
                Case FunctionTreeNodeType.AdminFaxRootType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpFaxSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objPermanentFax As CPermanentFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax
                            ' An ElseIf chain is used, so once one part differs the remaining
                            ' parts are not compared. The flag is UPDATED either way. For example,
                            ' a changed FaxID.ID skips the sender, information and circuit tests.
                            If (Not objPermanentFax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            ElseIf (Not objPermanentFax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            ElseIf (Not objPermanentFax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            ElseIf (Not objPermanentFax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If
                            objPermanentFax = Nothing

                        End If
                    End If


                ' The second fax line node is only judged when that line's sender is enabled on
                ' the device.
                Case FunctionTreeNodeType.AdminFaxMultiLine2Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpMultiLineSetting2).ReviewSubItem()
                    Else

                        ' UNUPDATED is set first, so when IsFax2SenderEnable returns False the
                        ' node reports UNUPDATED and the error list is never consulted for it.
                        enmEditFlag(intIndex) = EEditFlag.UNUPDATED
                        If Me.IsFax2SenderEnable(objDevice) = True Then
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                            ' With the sender enabled, the usual rule applies: only a MANDATORY_OK
                            ' flag from the error list leads to the data comparison.
                            If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                                '2nd-line
                                Dim objFaxSender As CFaxSender = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender
                                ' Only the Default2 member of the shared FaxSender object is
                                ' compared, so changes to the other lines' defaults do not mark
                                ' this node.
                                If (Not objFaxSender.Default2.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2)) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If

                                objFaxSender = Nothing
                            End If
                        End If
                    End If

                ' Third fax line: this branch works like the second-line branch, but gated on
                ' IsFax3SenderEnable.
                Case FunctionTreeNodeType.AdminFaxMultiLine3Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpMultiLineSetting3).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = EEditFlag.UNUPDATED
                        ' A disabled third-line sender leaves UNUPDATED here, whatever the error
                        ' list holds for this node.
                        If Me.IsFax3SenderEnable(objDevice) = True Then
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                            If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                                '3rd-line
                                Dim objFaxSender As CFaxSender = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender
                                ' Default3 is the only field compared for the third line.
                                If (Not objFaxSender.Default3.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3)) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If

                                objFaxSender = Nothing
                            End If
                        End If
                    End If

                ' Fourth fax line: the same pattern again, with IsFax4SenderEnable as the gate.
                Case FunctionTreeNodeType.AdminFaxMultiLine4Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpMultiLineSetting4).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = EEditFlag.UNUPDATED
                        ' A disabled fourth-line sender leaves the flag at UNUPDATED.
                        If Me.IsFax4SenderEnable(objDevice) = True Then
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                            If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                                '4th-line
                                Dim objFaxSender As CFaxSender = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender
                                ' Default4 is compared in isolation from Default2 and Default3.
                                If (Not objFaxSender.Default4.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4)) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If

                                objFaxSender = Nothing
                            End If
                        End If
                    End If

                ' The security root is a grouping node. Its screen is still asked to review its
                ' sub-items, but that result is not kept.
                Case FunctionTreeNodeType.AdminSecurityRootType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then


                        ' The call is made for its effect on the screen; its return value is
                        ' discarded here.
                        CType(myAbstractMfpView(intIndex), MfpSecurityInfo).ReviewSubItem()
                    End If
                    ' The security root always reports UNUPDATED, whether or not a screen exists.
                    enmEditFlag(intIndex) = EEditFlag.UNUPDATED


                ' The power management root follows the same grouping-node rule as the security
                ' root.
                Case FunctionTreeNodeType.AdminPowerManageRootType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        CType(myAbstractMfpView(intIndex), MfpPawerManageInfo).ReviewSubItem()
                    End If
                    ' Always UNUPDATED. Its children, the sleep, weekly timer and operating day
                    ' nodes, carry their own flags.
                    enmEditFlag(intIndex) = EEditFlag.UNUPDATED

                ' Sleep settings compare the whole PermanentSetting.Power object in one Equals
                ' call.
                Case FunctionTreeNodeType.AdminSleepSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpSleepSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objPower As CPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power
                            ' The granularity of this check is set by CPower's Equals: any field
                            ' that class compares can mark the node as updated.
                            If (Not objPower.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objPower = Nothing
                        End If
                    End If
                ' The weekly timer node compares the full WeeklyTimer section of the permanent
                ' settings.
                Case FunctionTreeNodeType.AdminWeeklySettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpWeeklyTimerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objWeeklyTimer As CWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                            ' A single Equals decides the node; no field is inspected on its own
                            ' here.
                            If (Not objWeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objWeeklyTimer = Nothing
                        End If
                    End If

                ' The operating day node maps to PermanentSetting.WorkingDaySetting.
                Case FunctionTreeNodeType.AdminOperatingDaySettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpRunSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objWDS As CWorkingDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                            ' Any difference reported by CWorkingDaySetting's Equals gives
                            ' UPDATED.
                            If (Not objWDS.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objWDS = Nothing
                        End If
                    End If

                ' The network root is another grouping node whose screen review result is not
                ' kept.
                Case FunctionTreeNodeType.AdminNetworkRootType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        CType(myAbstractMfpView(intIndex), MfpNetworkInfo).ReviewSubItem()
                    End If
                    ' Always UNUPDATED; the network child nodes that follow each compute their own
                    ' flag.
                    enmEditFlag(intIndex) = EEditFlag.UNUPDATED

                ' DNS lives under NetworkSetting.TcpipGeneral, not directly under NetworkSetting
                ' like most network nodes here.
                Case FunctionTreeNodeType.AdminDnsType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpDnsSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objDns As CDns = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                            ' The whole Dns object is compared in one Equals call.
                            If (Not objDns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objDns = Nothing
                        End If
                    End If
                ' The raw port node compares NetworkSetting.RawPort as a whole.
                Case FunctionTreeNodeType.AdminRawType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpRawSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objRawPort As CRawPort = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort
                            ' Any difference found by CRawPort's Equals gives UPDATED; otherwise
                            ' MANDATORY_OK remains.
                            If (Not objRawPort.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objRawPort = Nothing
                        End If
                    End If

                ' The IPv4 filtering root: its screen is reviewed, but the node itself is not
                ' flagged from the result.
                Case FunctionTreeNodeType.AdminIpFilterRootType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        CType(myAbstractMfpView(intIndex), MfpIPFilteringInfo).ReviewSubItem()

                    End If
                    ' Always UNUPDATED; the admission and rejection children carry the real flags.
                    enmEditFlag(intIndex) = EEditFlag.UNUPDATED

                ' IPv4 admission filtering is read from NetworkSetting.IPFiltering.Admission.
                Case FunctionTreeNodeType.AdminIpFilterAdmissionType

                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAdmissionSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objPsAdmission As CAdmission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission
                            ' Compared as one object; a change in any entry that CAdmission's
                            ' Equals covers marks the node.
                            If (Not objPsAdmission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objPsAdmission = Nothing
                        End If
                    End If
                ' IPv4 rejection filtering uses the sibling Rejection object under the same
                ' IPFiltering section.
                Case FunctionTreeNodeType.AdminIpFilterRejectionType

                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpRejectionSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objPsRejection As CRejection = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection
                            ' Admission and rejection are compared independently. A change to one
                            ' list marks only its own node.
                            If (Not objPsRejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objPsRejection = Nothing
                        End If
                    End If

                ' The IPv6 filtering root behaves like the IPv4 root: it reviews the screen when
                ' present and discards the result.
                Case FunctionTreeNodeType.AdminIpv6FilterRootType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        CType(myAbstractMfpView(intIndex), MfpIPv6FilteringInfo).ReviewSubItem()

                    End If
                    ' Always UNUPDATED.
                    enmEditFlag(intIndex) = EEditFlag.UNUPDATED
                ' IPv6 admission rules sit in the same IPFiltering section as the IPv4 rules,
                ' under IPv6Admission.
                Case FunctionTreeNodeType.AdminIpv6FilterAdmissionType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpIPv6AdmissionSetting).ReviewSubItem()


                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objPsAdmission As CIPv6Admission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission
                            ' Only IPv6Admission is compared here, so IPv4 admission changes do
                            ' not mark this node.
                            If (Not objPsAdmission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objPsAdmission = Nothing
                        End If
                    End If

                ' IPv6 rejection rules are read from IPFiltering.IPv6Rejection.
                Case FunctionTreeNodeType.AdminIpv6FilterRejectionType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpIPv6RejectionSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objPsRejection As CIPv6Rejection = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection
                            ' Compared independently of the IPv4 rejection object handled above.
                            If (Not objPsRejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objPsRejection = Nothing
                        End If
                    End If

                ' The IPP node compares NetworkSetting.Ipp as a single object.
                Case FunctionTreeNodeType.AdminIppType

                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpIppSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objIpp As CIpp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp
                            ' UPDATED on any difference reported by CIpp's Equals.
                            If (Not objIpp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objIpp = Nothing
                        End If
                    End If

                ' The FTP node maps to NetworkSetting.FtpClient.
                Case FunctionTreeNodeType.AdminFtpType

                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpFtpSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objFtpClient As CFtpClient = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient
                            ' The whole FtpClient object is compared.
                            If (Not objFtpClient.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objFtpClient = Nothing
                        End If
                    End If


                ' The SNMP node compares NetworkSetting.Snmp.
                Case FunctionTreeNodeType.AdminSnmpType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpSnmpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objSnmp As CSnmp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp
                            ' One Equals call decides whether SNMP counts as updated.
                            If (Not objSnmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objSnmp = Nothing
                        End If
                    End If

                ' The SMB node's data is the WindowsNetwork section, and the local is named objSmb
                ' to match the node.
                Case FunctionTreeNodeType.AdminSmbType

                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpSmbSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objSmb As CWindowsNetwork = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                            ' Any difference reported by CWindowsNetwork's Equals marks the SMB
                            ' node.
                            If (Not objSmb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objSmb = Nothing
                        End If
                    End If
                ' The Bonjour node compares NetworkSetting.Bonjour.
                Case FunctionTreeNodeType.AdminBonjourType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpBonjourSetting).ReviewSubItem()

                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objBonjour As CBonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour
                            ' UPDATED only when CBonjour's Equals reports a difference.
                            If (Not objBonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED

                            End If

                            objBonjour = Nothing
                        End If

                    End If


                ' The LDAP root node checks only the default server choice and the enable switch.
                ' The five server entries are flagged by their own nodes below.
                Case FunctionTreeNodeType.AdminLdapType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpLdapSetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            ' An ElseIf chain is used: when DefaultServer already differs,
                            ' IsEnable is not compared. The resulting flag is the same.
                            If (Not objLdap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            ElseIf (Not objLdap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objLdap = Nothing
                        End If
                    End If

                ' LDAP server nodes 1 to 5 share one screen class, the CL_Ldap_Server alias. Each
                ' maps to a fixed zero-based position in ServerList.
                Case FunctionTreeNodeType.AdminLdapServer1Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        ' Every server node casts to the same class, so the screen instance at
                        ' this index decides which server it reviews.
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), CL_Ldap_Server).ReviewSubItem()


                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            ' Server node 1 reads ServerList(0). There is no count check, so both
                            ' copies must hold an entry at that position or the indexer fails.
                            If (Not objLdap.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objLdap = Nothing
                        End If
                    End If


                ' Server node 2 follows the same pattern at list position 1.
                Case FunctionTreeNodeType.AdminLdapServer2Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), CL_Ldap_Server).ReviewSubItem()


                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            ' Compares ServerList(1) in both copies; it relies on at least two
                            ' entries being present.
                            If (Not objLdap.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objLdap = Nothing
                        End If
                    End If

                ' Server node 3 maps to list position 2.
                Case FunctionTreeNodeType.AdminLdapServer3Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), CL_Ldap_Server).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            ' Compares ServerList(2); at least three entries are needed.
                            If (Not objLdap.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objLdap = Nothing
                        End If
                    End If
                ' Server node 4 maps to list position 3.
                Case FunctionTreeNodeType.AdminLdapServer4Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), CL_Ldap_Server).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            ' Compares ServerList(3); at least four entries are needed.
                            If (Not objLdap.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objLdap = Nothing
                        End If
                    End If
                ' Server node 5 maps to list position 4, the last one this method reads.
                Case FunctionTreeNodeType.AdminLdapServer5Type
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), CL_Ldap_Server).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objLdap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            ' Compares ServerList(4); five entries are needed in both copies.
                            If (Not objLdap.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objLdap = Nothing
                        End If
                    End If


                ' The SMTP e-mail node compares the MailSend section.
                Case FunctionTreeNodeType.AdminEMailSmtpType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpEmailSmtpSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objMailSend As CMailSend = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend
                            ' The whole MailSend object is compared through CMailSend's Equals.
                            If (Not objMailSend.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objMailSend = Nothing
                        End If

                    End If


                ' The POP e-mail node compares the MailReceive section.
                Case FunctionTreeNodeType.AdminEMailPopType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpEmailPopSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objMailReceive As CMailReceive = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive
                            ' Send and receive settings are compared separately, so each node
                            ' reflects only its own side.
                            If (Not objMailReceive.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objMailReceive = Nothing
                        End If
                    End If


                ' The TCP socket node compares NetworkSetting.TcpSocket.
                Case FunctionTreeNodeType.AdminTcpSocketType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpTcpSocketSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objTcpSocket As CTcpSocket = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket
                            ' UPDATED on any difference reported by CTcpSocket's Equals.
                            If (Not objTcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objTcpSocket = Nothing
                        End If
                    End If

                ' The time compensation node compares the Ntp section of the network settings.
                Case FunctionTreeNodeType.AdminTimeCompensationType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpTimeCompensationSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            ' The local is named objBasicInfo, but it holds the CNtp object.
                            Dim objBasicInfo As CNtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp
                            If (Not objBasicInfo.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objBasicInfo = Nothing
                        End If
                    End If


                ' The reference group node reads
                ' PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.
                Case FunctionTreeNodeType.AdminReferenceGroupSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpReferGroupSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objReferLicenceGroupList As CReferLicenceGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList
                            ' The whole group list is compared in one call, so adding, removing or
                            ' editing a group all depend on CReferLicenceGroupList's Equals.
                            If (Not objReferLicenceGroupList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objReferLicenceGroupList = Nothing
                        End If
                    End If

                ' The S/MIME node compares NetworkSetting.Smime.
                Case FunctionTreeNodeType.AdminSmimeSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpSmimeSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objSmimeSetting As CSmimeSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime
                            ' UPDATED on any difference reported by CSmimeSetting's Equals.
                            If (Not objSmimeSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objSmimeSetting = Nothing
                        End If
                    End If

                ' The IPv6 address node stores the screen's ReviewSubItem result when a screen
                ' exists.
                Case FunctionTreeNodeType.AdminIpV6AddressSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpIpV6AddressInfo).ReviewSubItem()

                    End If

                    ' This assignment runs after the If in every case, so the node ends as
                    ' UNUPDATED whether or not a screen exists.
                    enmEditFlag(intIndex) = EEditFlag.UNUPDATED

                ' The node for the SMTP settings screen of mail receiving has no data comparison:
                ' without a screen, the error list flag is used as is.
                Case FunctionTreeNodeType.AdminEmailSmtpSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpMailReseiveSmtpSetting).ReviewSubItem()

                    Else

                        ' Even MANDATORY_OK is returned unchanged here, so this node never becomes
                        ' UPDATED through the fallback path.
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                    End If
                ' The IPsec node, like DNS, reads from NetworkSetting.TcpipGeneral.
                Case FunctionTreeNodeType.AdminIpSecSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpIpSecSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objIpsec As CIpsec = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                            ' The whole Ipsec object is compared.
                            If (Not objIpsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objIpsec = Nothing
                        End If
                    End If


                ' The WebDAV server node reads NetworkSetting.Http.WebDavServerSetting, which is
                ' separate from the NetworkSetting.WebDav section used by the next node.
                Case FunctionTreeNodeType.AdminWebDavServerSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpWebDavServerSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            ' One Equals on CWebDavServerSetting decides this node.
                            Dim objWebDavServerSetting As CWebDavServerSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting
                            If (Not objWebDavServerSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objWebDavServerSetting = Nothing
                        End If
                    End If

                ' The WebDAV client settings node compares NetworkSetting.WebDav.
                Case FunctionTreeNodeType.AdminWebDavSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpWebDavSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objWebDavSetting As CWebDavSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav
                            ' Changes under Http.WebDavServerSetting do not affect this
                            ' comparison.
                            If (Not objWebDavSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objWebDavSetting = Nothing
                        End If
                    End If

                ' The web service node reads the WebService object nested inside the
                ' NetworkSetting.WebService section.
                Case FunctionTreeNodeType.AdminWebServiceSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpWebServiceSetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            ' Only the inner WebService object is compared, not its sibling print,
                            ' scan, distributed scan or DPWS objects, which have their own nodes.
                            Dim objWebService As CWebService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService
                            If (Not objWebService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objWebService = Nothing
                        End If
                    End If

                ' The print service node compares WebService.PrintService.
                Case FunctionTreeNodeType.AdminPrintServiceSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpPrintServiceSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objPrintService As CPrintService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService
                            ' UPDATED on any difference reported by CPrintService's Equals.
                            If (Not objPrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objPrintService = Nothing
                        End If
                    End If

                ' The scan service node compares WebService.ScanService.
                Case FunctionTreeNodeType.AdminScanServiceSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpScanServiceSetting).ReviewSubItem()
                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)

                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objScanService As CScanService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService
                            ' Compared independently of the print service and distributed scan
                            ' objects.
                            If (Not objScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED

                            End If

                            objScanService = Nothing
                        End If

                    End If

                ' The distributed scan node compares WebService.DistributedScanSetting.
                Case FunctionTreeNodeType.AdminDistributedScanSettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpDistributedScanSetting).ReviewSubItem()

                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objDistributedScanSetting As CDistributedScanSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting
                            ' One Equals call decides this node.
                            If (Not objDistributedScanSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objDistributedScanSetting = Nothing
                        End If
                    End If

                ' The DPWS extension node compares the whole DpwsExtensionSetting object, which
                ' also contains the ProxySettingList used by the three proxy nodes.
                Case FunctionTreeNodeType.AdminDpwsExtensionType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpDpwsExtensionSetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objDpwsExtensionSetting As CDpwsExtensionSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                            ' Whether a proxy edit also marks this node depends on what
                            ' CDpwsExtensionSetting's Equals includes.
                            If (Not objDpwsExtensionSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objDpwsExtensionSetting = Nothing
                        End If
                    End If
                ' Proxy nodes 1 to 3 share one screen class and map to zero-based positions in
                ' ProxySettingList.
                Case FunctionTreeNodeType.AdminProxySetting1
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        ' The class is named with its full namespace because the Proxy namespace
                        ' is not among the imports.
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objDpwsExtensionSetting As CDpwsExtensionSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                            ' Proxy node 1 compares ProxySettingList(0). There is no count check,
                            ' so the entry must exist in both copies.
                            If (Not objDpwsExtensionSetting.ProxySettingList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(0))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objDpwsExtensionSetting = Nothing
                        End If
                    End If
                ' Proxy node 2 follows the same pattern at list position 1.
                Case FunctionTreeNodeType.AdminProxySetting2
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objDpwsExtensionSetting As CDpwsExtensionSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                            ' Compares ProxySettingList(1); it needs at least two entries in each
                            ' copy.
                            If (Not objDpwsExtensionSetting.ProxySettingList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(1))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objDpwsExtensionSetting = Nothing
                        End If
                    End If
                ' Proxy node 3 maps to list position 2.
                Case FunctionTreeNodeType.AdminProxySetting3
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objDpwsExtensionSetting As CDpwsExtensionSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                            ' Compares ProxySettingList(2); it needs at least three entries in
                            ' each copy.
                            If (Not objDpwsExtensionSetting.ProxySettingList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(2))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objDpwsExtensionSetting = Nothing
                        End If
                    End If

                ' The single sign-on node compares NetworkSetting.SingleSignOnService.
                Case FunctionTreeNodeType.AdminSingleSignOnType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpSingleSignOnSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objSingleSignOnService As CSingleSignOnService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.SingleSignOnService
                            ' UPDATED on any difference reported by CSingleSignOnService's Equals.
                            If (Not objSingleSignOnService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objSingleSignOnService = Nothing
                        End If
                    End If


                    '----------------------------- Comon ---------------------------------
                    ' ----- System Setting -----
                Case FunctionTreeNodeType.AdminPanelSettingType
                    ' The panel settings node is a grouping node: its screen is reviewed, but the
                    ' result is dropped.
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        CType(myAbstractMfpView(intIndex), MfpPanelInfo).ReviewSubItem()
                    End If
                    ' Always UNUPDATED; the application key, soft key and app nodes below carry
                    ' their own flags.
                    enmEditFlag(intIndex) = EEditFlag.UNUPDATED
                ' The application key node compares PermanentSetting.Panel.ApplicationKey.
                Case FunctionTreeNodeType.AdminAppKeySettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then
                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppKeySetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objApplicationKey As CApplicationKey = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
                            ' The whole ApplicationKey object is compared.
                            If (Not objApplicationKey.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objApplicationKey = Nothing
                        End If
                    End If
                ' The soft key node compares individual soft key entries instead of the whole
                ' SoftKeySetting object.
                Case FunctionTreeNodeType.AdminSoftKeySettingType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpSoftKeySetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objSoftkey As CSoftKeySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting

                            Dim intToCheck As Integer
                            ' The number of entries checked depends on the panel size reported in
                            ' the edited copy's device detail info. The test is an exact Equals
                            ' against 10.1.
                            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.PanelSizeInDouble.Equals(10.1) Then
                                ' With a 10.1 panel the loop runs over indices 0 to 5, which is
                                ' six soft keys.
                                intToCheck = 5
                            Else
                                ' Any other panel size checks indices 0 to 4, which is five soft
                                ' keys. Entries beyond that are never compared.
                                intToCheck = 4
                            End If
                            ' Both SoftkeyList collections must hold at least intToCheck plus one
                            ' entries. For a 10.1 panel that is six, or the indexer fails.
                            For index As Integer = 0 To intToCheck
                                ' For each entry, the Key, ApplicationId and Index fields are
                                ' compared separately. Any single difference at any position is
                                ' enough to give UPDATED, and later matches do not reset it.
                                If (Not objSoftkey.SoftkeyList(index).Key.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(index).Key)) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                                If (Not objSoftkey.SoftkeyList(index).ApplicationId.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(index).ApplicationId)) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If

                                If (Not objSoftkey.SoftkeyList(index).Index.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(index).Index)) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                            Next index

                            ' Clears the local reference; the soft key list in the device data is
                            ' untouched.
                            objSoftkey = Nothing
                        End If
                    End If
                ' The Android panel node reads its data from NetworkSetting.AndroidPanel, although
                ' it is listed among the panel settings.
                Case FunctionTreeNodeType.AndroidPanel
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAndroidPanelSetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then

                            Dim objSoftkey As CAndroidPanel = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
                            ' The local is named objSoftkey, but it holds the CAndroidPanel
                            ' object, which is compared as a whole.
                            If (Not objSoftkey.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AndroidPanel)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If
                            objSoftkey = Nothing
                        End If
                    End If
                ' The fax send authorization node has no data comparison in the fallback path.
                Case FunctionTreeNodeType.AdminFaxSendAuthType
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpSendAuth).ReviewSubItem()
                    Else
                        ' The error list flag is final here, so MANDATORY_OK is reported as is and
                        ' never becomes UPDATED.
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                    End If
                ' The registered app node compares Panel.GroupAffiliationAppList, the mapping of
                ' apps to groups.
                Case FunctionTreeNodeType.RegApp
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then


                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppSetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim objGrpAffiliation As CGroupAffiliationAppList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
                            ' The whole affiliation list is compared through
                            ' CGroupAffiliationAppList's Equals.
                            If (Not objGrpAffiliation.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If

                            objGrpAffiliation = Nothing
                        End If
                    End If
                ' App group nodes 1 to 6 share one screen class and map to zero-based positions in
                ' OpenapiAppGroupList.
                Case FunctionTreeNodeType.Group1
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppGroupSetting).ReviewSubItem()
                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            ' The Count guard is taken only from the edited copy. When it has no
                            ' groups, the check is skipped and MANDATORY_OK remains.
                            If openapiAppGroupList.Count > 0 Then

                                ' The baseline list is indexed at the same position with no count
                                ' check of its own, so it must also hold that entry.
                                If (Not openapiAppGroupList.Item(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(0))) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                            End If

                            openapiAppGroupList = Nothing
                        End If
                    End If
                ' Group node 2 maps to list position 1.
                Case FunctionTreeNodeType.Group2
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppGroupSetting).ReviewSubItem()
                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            ' Count must exceed 1 before Item(1) is read. With exactly one group,
                            ' this node stays at MANDATORY_OK.
                            If openapiAppGroupList.Count > 1 Then
                                If (Not openapiAppGroupList.Item(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(1))) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                            End If
                            openapiAppGroupList = Nothing
                        End If
                    End If
                ' Group node 3 maps to list position 2 and is skipped when the edited copy has two
                ' groups or fewer.
                Case FunctionTreeNodeType.Group3
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppGroupSetting).ReviewSubItem()
                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            If openapiAppGroupList.Count > 2 Then
                                If (Not openapiAppGroupList.Item(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(2))) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                            End If
                            openapiAppGroupList = Nothing
                        End If
                    End If
                ' Group node 4 maps to list position 3. For example, a Count of 3 fails the guard,
                ' and the node stays at MANDATORY_OK.
                Case FunctionTreeNodeType.Group4
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppGroupSetting).ReviewSubItem()
                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            If openapiAppGroupList.Count > 3 Then
                                If (Not openapiAppGroupList.Item(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(3))) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                            End If
                            openapiAppGroupList = Nothing
                        End If
                    End If
                ' Group node 5 maps to list position 4 and needs a Count of at least 5.
                Case FunctionTreeNodeType.Group5
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppGroupSetting).ReviewSubItem()
                    Else


                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            If openapiAppGroupList.Count > 4 Then
                                If (Not openapiAppGroupList.Item(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(4))) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                            End If
                            openapiAppGroupList = Nothing
                        End If
                    End If
                ' Group node 6 maps to list position 5, the highest group position this method
                ' reads.
                Case FunctionTreeNodeType.Group6
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpAppGroupSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            ' Six groups are needed in the edited copy, and an entry at position 5
                            ' in the baseline, before the comparison runs.
                            If openapiAppGroupList.Count > 5 Then
                                If (Not openapiAppGroupList.Item(5).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(5))) Then
                                    enmEditFlag(intIndex) = EEditFlag.UPDATED
                                End If
                            End If
                            openapiAppGroupList = Nothing
                        End If
                    End If

                ' The registered app list node compares only the first entry of OpenapiAppList.
                Case FunctionTreeNodeType.RegApp_List
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpRegAppListSetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            ' Item(0) is read without a count check, unlike the group nodes. Both
                            ' copies must hold at least one app, and entries after the first are
                            ' not compared.
                            Dim openapiApp As COpenapiApp = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0)
                            If (Not openapiApp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0))) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If
                            openapiApp = Nothing


                        End If

                    End If
                ' The common paper handling node compares PermanentSetting.CommonPaperHandling,
                ' the last case handled.
                Case FunctionTreeNodeType.AdminCommonPaperHandling
                    If Not (Me.myAbstractMfpView(intIndex) Is Nothing) Then

                        enmEditFlag(intIndex) = CType(myAbstractMfpView(intIndex), MfpCommonPaperHandlingSetting).ReviewSubItem()
                    Else

                        enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(elem)
                        If enmEditFlag(intIndex) = EEditFlag.MANDATORY_OK Then
                            Dim pCPh As CCommonPaperHandling = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
                            ' The whole CCommonPaperHandling object is compared. A difference
                            ' gives UPDATED, and equality leaves the flag at MANDATORY_OK.
                            If (Not pCPh.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling)) Then
                                enmEditFlag(intIndex) = EEditFlag.UPDATED
                            End If
                            pCPh = Nothing


                        End If

                    End If

            End Select
        Next intIndex

    End Sub


#End Region

End Class

End Namespace
