' Builds one edit flag for each admin-settings tree node: the flag at each index of enmEditFlag
' matches the node type at the same index of FunctionValueArray. Each index starts as No_Edit, and
' node types that no Case matches keep that value. When a view object exists at that index in
' myAbstractMfpView, the view's ReviewSubItem gives the flag. Otherwise myAdminErrorList gives it,
' and most cases then turn a Check_In result into Changed when a settings section of
' objDevice.DeviceData differs by Equals from the same section of objDevice.DeviceDataB02.
' Root-style nodes always store Check_In. The NetWare and AppleTalk nodes also update the shared
' fields myModifiedNetware and myModifiedAppleTalk, which other members of the class can read.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV42.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.PowerManage
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Network.LDAP
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.SubForm.AdminSetting

Namespace GUI

    Partial Public Class CParameterInfo


        ''' <summary>
        ''' Update check result for admin.
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Sub UpdateAdminNode(ByVal enmEditFlag As CEnumDefine.EEditFlag(), ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice)
            '---check parameter list---'
            For intCount As Int32 = 0 To UBound(Me.FunctionValueArray) Step 1
                '---Set default value---'
                enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.No_Edit
                '---Check value change---'
                Select Case Me.FunctionValueArray(intCount)
                    ' Every case below follows the same split. If a view exists at index intCount
                    ' of myAbstractMfpView, it is cast to the view class for this node type and
                    ' its ReviewSubItem result is used, so a view of another class at that index
                    ' throws InvalidCastException. If no view exists, the flag comes from
                    ' myAdminErrorList. The loop runs from 0 to UBound(FunctionValueArray), so
                    ' enmEditFlag and myAbstractMfpView must have at least as many slots: with
                    ' three node types the indices are 0, 1 and 2. An empty FunctionValueArray
                    ' gives UBound -1, and the loop does not run.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminRootType
                        ' For the admin root no data comparison follows in the no-view branch.
                        ' Whatever myAdminErrorList.GetEditFlag returns for this node type is the
                        ' final flag for this index.
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpAdminSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Check_In) Then
                            End If
                        End If
                    ' The online support node checks a single field, GeneralContact, under
                    ' DeviceDetailInfo.DeviceGeneralInfo. It does this only when no view exists.
                    ' Other general info fields play no part in this node's flag.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminOnLineSupportType
                        ' With a view present, the MfpOnlineSupportSetting view decides the flag
                        ' alone, and the device data is not compared at all.
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpOnlineSupportSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            ' A Check_In flag from the error list is the only one that gets
                            ' refined; No_Edit, Changed or any other flag it returns is kept as
                            ' is. Example: the error list gives Check_In and the two
                            ' GeneralContact values differ by Equals, so the flag becomes Changed.
                            ' If they are equal, it stays Check_In. Equals is called on the
                            ' DeviceData side, so that GeneralContact must not be Nothing.
                            If ((enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Check_In) _
                                AndAlso (Not objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact))) Then
                                enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                            End If

                        End If
                    ' The scan node is one of the few that compare several separate fields instead
                    ' of one whole settings object with a single Equals.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminScanType
                        ' The view path returns MfpScannerSetting.ReviewSubItem directly, and the
                        ' five field tests below run only when no view exists.
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpScannerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            ' Five fields of the scan part of PermanentSetting are tested one
                            ' after another, with no early exit. Each test can only raise the flag
                            ' to Changed and never lowers it. So the order of the tests does not
                            ' change the result, and one difference is enough. Example: only
                            ' CompressJpeg differs, so the fourth test sets Changed and the fifth
                            ' leaves it so.
                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                ' Only the DeviceData side is held in a local variable; each test
                                ' reaches the DeviceDataB02 side through its full path. Equals is
                                ' called on members of the DeviceData side, so each compared
                                ' member there must be non-Nothing, or the call throws
                                ' NullReferenceException.
                                Dim objDeviceScan As CScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

                                ' First test: PanelLockTimeOut under
                                ' ScanFunction.RealTwainDefault, compared value by value through
                                ' its Equals.
                                If (Not objDeviceScan.ScanFunction.RealTwainDefault.PanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ' The three compression and quality settings, CompressMono,
                                ' CompressJpeg and CompactPdfQuality, are each compared on their
                                ' own, so a difference in any one of them marks the node Changed.
                                If (Not objDeviceScan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If
                                If (Not objDeviceScan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If
                                If (Not objDeviceScan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If
                                ' This IsEnable is under Scan.ScanToUsb and is a different member
                                ' from Box.UsbList.ScanToUsb, which the box node compares.
                                If (Not objDeviceScan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ' Setting the local to Nothing drops only this reference; the
                                ' device data it pointed to is untouched.
                                objDeviceScan = Nothing
                            End If
                        End If

                    ' The box node compares USB entries kept in the Box part of PermanentSetting,
                    ' so changes to those entries show on this node rather than on the scan node.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminBoxSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpBoxSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            ' As on the other pages, the comparison runs only for a Check_In
                            ' flag. A difference in any of the three USB settings then gives
                            ' Changed.
                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                            ' The USB list type is written with its full namespace path; the
                            ' imports at the top of the file do not cover that namespace.
                            Dim objUSBList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CUsbList
                            ' As in the scan case, only the DeviceData side is held locally, and
                            ' each test reaches the DeviceDataB02 list through the full path.
                            objUSBList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box.UsbList

                            ' ScanToUsb here is compared as a whole member of the box USB list,
                            ' unlike the IsEnable flag that the scan node looks at.
                            If (Not objUSBList.ScanToUsb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.ScanToUsb)) Then
                                enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                            End If
                            If (Not objUSBList.UsbPrint.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbPrint)) Then
                                enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                            End If
                            ' Third and last USB test. Like the two before it, it sets Changed
                            ' without leaving the Select, so all three tests always run when the
                            ' flag was Check_In.
                            If (Not objUSBList.UsbToBox.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbToBox)) Then
                                enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                            End If

                            objUSBList = Nothing
                            End If
                        End If
                    ' The fax root compares four parts of the Fax settings. Unlike the scan and
                    ' box nodes, it stops at the first part that differs.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminFaxRootType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpFaxSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            ' Each test below sets Changed and then runs Exit Select. That leaves
                            ' the Select Case at once, skips the remaining tests and the clearing
                            ' of objFax, and goes on with the next loop index. The result matches
                            ' running all tests, because no later test could turn Changed back.
                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objFax As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CPermanentFax
                                ' The local refers to the Fax part of PermanentSetting on the
                                ' DeviceData side; the DeviceDataB02 Fax part is read fresh in
                                ' each test.
                                objFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax

                                ' Only the ID member of FaxID is compared, not the FaxID object as
                                ' a whole.
                                If (Not objFax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                    ' Exit Select here leaves only the Select Case, not the For
                                    ' loop, so later node types are still flagged.
                                    Exit Select
                                End If

                                ' FaxSender and Information are each compared as whole objects
                                ' through their own Equals.
                                If (Not objFax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                    Exit Select
                                End If

                                If (Not objFax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                    Exit Select
                                End If

                                ' CircuitParameter is the last field checked here.
                                ' MultiLinesSetting, kept in the same Fax part, is judged by the
                                ' separate AdminFaxMultiLineType node.
                                If (Not objFax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                    Exit Select
                                End If

                                ' This line runs only when all four tests found equal values,
                                ' because each difference leaves the Select earlier.
                                objFax = Nothing
                            End If
                        End If
                    ' The multi-line node compares the MultiLinesSetting object under the Fax part
                    ' of PermanentSetting with a single Equals call.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpMultiLineSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))
                            ' The same refinement rule applies: only a Check_In from the error
                            ' list can be turned into Changed.
                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCMultiLinesSetting As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
                                objCMultiLinesSetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
                                ' One Equals call decides the whole object, so the result depends
                                ' on how that class defines equality. If the class does not
                                ' override Equals, only the same instance counts as equal.
                                If (Not objCMultiLinesSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCMultiLinesSetting = Nothing
                            End If
                        End If
                    ' Root-style nodes like this one call ReviewSubItem on an existing view but
                    ' discard its return value. The flag stored for them is set afterwards,
                    ' without any error list lookup or data comparison.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminSecurityRootType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            CType(Me.myAbstractMfpView(intCount), MfpSecurityInfo).ReviewSubItem()
                        End If
                        ' Check_In is stored whether or not a view exists. Example: with no view
                        ' at this index the flag is Check_In, not No_Edit, so this method never
                        ' marks a root-style node Changed.
                        enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Check_In
                    ' The power management root follows the same root-style rule as the security
                    ' root: ReviewSubItem is called only for a created view, and its result is not
                    ' used.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminPowerManageRootType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            CType(Me.myAbstractMfpView(intCount), MfpPawerManageInfo).ReviewSubItem()
                        End If
                        ' Stored for every pass through this case, so a root node always carries
                        ' Check_In after this method returns.
                        enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Check_In
                    ' The sleep node compares the whole Power part of PermanentSetting when no
                    ' view exists.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminSleepSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpSleepSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))
                            ' Refinement of a Check_In flag only. With any other flag from the
                            ' error list, the Power parts are not compared at all.
                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCPower As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CPower
                                objCPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power
                                ' A single Equals covers every Power setting, so a change in any
                                ' of them marks this node Changed, as that class defines equality.
                                If (Not objCPower.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCPower = Nothing
                            End If
                        End If
                    ' The weekly timer node compares the WeeklyTimer part of PermanentSetting as
                    ' one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpWeeklyTimerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCWeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
                                objCWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                                ' Equals is called on the DeviceData side, so its WeeklyTimer must
                                ' not be Nothing whenever the error list reports Check_In.
                                If (Not objCWeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCWeeklyTimer = Nothing
                            End If

                        End If
                    ' The operating-day node maps to the WorkingDaySetting part of
                    ' PermanentSetting, compared as one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpRunSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCWorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWorkingDaySetting
                                objCWorkingDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                                ' Only a difference found by WorkingDaySetting's Equals raises the
                                ' flag; equal settings leave the Check_In from the error list.
                                If (Not objCWorkingDaySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCWorkingDaySetting = Nothing
                            End If
                        End If
                    ' The network root is root-style: its view, if any, is reviewed for its
                    ' effect, and the stored flag is fixed to Check_In.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminNetworkRootType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            CType(Me.myAbstractMfpView(intCount), MfpNetworkInfo).ReviewSubItem()
                        End If
                        ' Check_In is stored even when no MfpNetworkInfo view exists, so the
                        ' network root is never left at No_Edit.
                        enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Check_In
                    ' The DNS node reads its settings from NetworkSetting.TcpipGeneral.Dns, one
                    ' level deeper than most network nodes, which sit directly under
                    ' NetworkSetting.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminDnsType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpDnsSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCDns As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CDns
                                objCDns = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                                ' The whole Dns object is compared, so any member its Equals
                                ' covers can mark the node Changed.
                                If (Not objCDns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCDns = Nothing
                            End If
                        End If
                    ' The raw port node compares the RawPort part of NetworkSetting as one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminRawType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpRawSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCRawPort As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CRawPort
                                objCRawPort = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort
                                ' Same rule as the other single-object nodes: a Check_In flag
                                ' becomes Changed when the two RawPort objects are not equal.
                                If (Not objCRawPort.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCRawPort = Nothing
                            End If
                        End If
                    ' The IP filtering root is root-style like the other root nodes: no error list
                    ' lookup and no data comparison take place.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterRootType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            CType(Me.myAbstractMfpView(intCount), MfpIPFilteringInfo).ReviewSubItem()
                        End If
                        ' The review result of MfpIPFilteringInfo is discarded, and Check_In is
                        ' stored for this index in every case.
                        enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Check_In

                    ' Admission and rejection filtering are separate nodes. Each compares its own
                    ' object under NetworkSetting.IPFiltering.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpAdmissionSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCAdmission As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CAdmission
                                objCAdmission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission
                                ' Equals is called on the DeviceData Admission object, which
                                ' therefore must exist whenever the error list reports Check_In.
                                If (Not objCAdmission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCAdmission = Nothing
                            End If
                        End If
                    ' The rejection node mirrors the admission node but compares
                    ' IPFiltering.Rejection.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpRejectionSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objRejection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CRejection
                                objRejection = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection
                                If (Not objRejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objRejection = Nothing
                            End If
                        End If
                    ' The NetWare node compares the NetWare part of NetworkSetting and also
                    ' records its result in a shared field.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminNetWareType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpNetwereSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCNetWare As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CNetWare
                                objCNetWare = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare
                                ' One Equals call decides the whole NetWare object, the same way
                                ' as the other single-object nodes.
                                If (Not objCNetWare.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCNetWare = Nothing
                            End If
                        End If

                        ' This check runs after both branches, so myModifiedNetware mirrors the
                        ' final flag whether a view or the error list gave it. It is rewritten
                        ' each time this node is processed: a later call that finds no change sets
                        ' it back to False. Example: the view returns Changed, so the field
                        ' becomes True. Check_In or No_Edit makes it False.
                        If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Changed) Then
                            Me.myModifiedNetware = True
                        Else
                            Me.myModifiedNetware = False
                        End If
                    ' The IPP node compares the Ipp part of NetworkSetting as one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminIppType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpIppSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCIpp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIpp
                                objCIpp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp
                                If (Not objCIpp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCIpp = Nothing
                            End If
                        End If
                    ' The FTP node maps to the FtpClient part of NetworkSetting.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminFtpType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpFtpSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCFtpClient As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CFtpClient
                                objCFtpClient = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient
                                If (Not objCFtpClient.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCFtpClient = Nothing
                            End If
                        End If
                    ' The SNMP node compares the Snmp part of NetworkSetting as one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminSnmpType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpSnmpSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCSnmp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CSnmp
                                objCSnmp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp
                                If (Not objCSnmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCSnmp = Nothing
                            End If
                        End If
                    ' The SMB node maps to the WindowsNetwork part of NetworkSetting in the device
                    ' data.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminSmbType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpSmbSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCWindowsNetwork As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CWindowsNetwork
                                objCWindowsNetwork = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                                If (Not objCWindowsNetwork.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCWindowsNetwork = Nothing
                            End If
                        End If
                    ' The AppleTalk node compares the AppleTalk part of NetworkSetting and, like
                    ' the NetWare node, records its result in a shared field.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminAppleTalkType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpAppleTalkSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCAppleTalk As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CAppleTalk
                                objCAppleTalk = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk
                                If (Not objCAppleTalk.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCAppleTalk = Nothing
                            End If
                        End If

                        ' As for NetWare, myModifiedAppleTalk is set from the final flag after
                        ' both branches. It is True only for Changed, and False for Check_In,
                        ' No_Edit or any other flag.
                        If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Changed) Then
                            Me.myModifiedAppleTalk = True
                        Else
                            Me.myModifiedAppleTalk = False
                        End If
                    ' The Bonjour node compares the Bonjour part of NetworkSetting as one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminBonjourType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpBonjourSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCBonjour As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CBonjour
                                objCBonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour
                                If (Not objCBonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCBonjour = Nothing
                            End If
                        End If
                    ' The LDAP node covers only the general LDAP settings; the entries of
                    ' ServerList are flagged by the five server nodes that follow.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminLdapType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpLdapSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            ' Only DefaultServer and IsEnable are compared. As in the fax node,
                            ' the first difference sets Changed and leaves the Select Case at
                            ' once, skipping the second test and the clearing of the local.
                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim newCLdap As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CLdap
                                newCLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If (Not newCLdap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                    Exit Select
                                End If

                                ' IsEnable is compared only when DefaultServer matched, because a
                                ' mismatch there already left the Select.
                                If (Not newCLdap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                    Exit Select
                                End If

                                newCLdap = Nothing
                            End If
                        End If
                    ' The five server nodes share the MfpServerSetting view class and differ only
                    ' in the fixed ServerList index they compare: Server1 uses 0, Server2 uses 1,
                    ' up to Server5 using 4.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer1Type
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpServerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objTemp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CLdap
                                objTemp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' Both ServerList collections must have an entry at index 0, and
                                ' the DeviceData entry must not be Nothing, or this comparison
                                ' throws.
                                If (Not objTemp.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0))) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objTemp = Nothing
                            End If
                        End If
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer2Type
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpServerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objTemp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CLdap
                                objTemp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' Index 1 is compared, so both lists need at least two entries
                                ' when this node is checked without a view.
                                If (Not objTemp.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1))) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objTemp = Nothing
                            End If
                        End If
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer3Type
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpServerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objTemp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CLdap
                                objTemp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' Index 2 is compared, so both lists need at least three entries.
                                If (Not objTemp.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2))) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objTemp = Nothing
                            End If
                        End If
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer4Type
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpServerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objTemp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CLdap
                                objTemp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' Index 3 is compared, so both lists need at least four entries.
                                If (Not objTemp.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3))) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objTemp = Nothing
                            End If
                        End If
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer5Type
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpServerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objTemp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CLdap
                                objTemp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' Index 4 is compared, so both lists need at least five entries
                                ' for the Server5 node.
                                If (Not objTemp.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4))) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objTemp = Nothing
                            End If
                        End If

                    ' The SMTP e-mail node maps to the MailSend part of NetworkSetting.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminEMailSmtpType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpEmailSmtpSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objMailSend As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CMailSend
                                objMailSend = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend
                                If (Not objMailSend.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objMailSend = Nothing
                            End If
                        End If

                    ' The POP e-mail node maps to the MailReceive part of NetworkSetting, the
                    ' receiving counterpart of MailSend.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminEMailPopType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpEmailPopSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objMailReceive As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CMailReceive
                                objMailReceive = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive
                                If (Not objMailReceive.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objMailReceive = Nothing
                            End If
                        End If
                    ' The TCP socket node compares the TcpSocket part of NetworkSetting as one
                    ' object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminTcpSocketType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpTcpSocketSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objTcpSocket As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CTcpSocket
                                objTcpSocket = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket
                                If (Not objTcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objTcpSocket = Nothing
                            End If
                        End If
                    ' The time compensation node maps to the Ntp part of NetworkSetting.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminTimeCompensationType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpTimeCompensationSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCNtp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CNtp
                                objCNtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp
                                If (Not objCNtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCNtp = Nothing
                            End If
                        End If
                    ' The reference group node reads from PermanentSetting, not NetworkSetting: it
                    ' compares ReferLicenceSetting.ReferLicenceGroupList.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpReferGroupSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCRefGroupList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList
                                objCRefGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList

                                ' The whole group list is compared with one Equals call, so
                                ' whether reordered or extra groups count as changes depends on
                                ' that list class.
                                If (Not objCRefGroupList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCRefGroupList = Nothing
                            End If
                        End If

                    ' The S/MIME node compares the Smime part of NetworkSetting as one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminSmimeSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpSmimeSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim objCtemp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CSmimeSetting
                                objCtemp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime
                                If (Not objCtemp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                objCtemp = Nothing
                            End If
                        End If
                    ' The ReviewSubItem result is stored, but the next assignment replaces it with
                    ' Check_In. So, as with the root-style nodes, this node's stored flag is
                    ' always Check_In, whether or not a view exists.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpIpV6AddressInfo).ReviewSubItem()
                        End If
                        enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Check_In
                    ' This node has no data comparison. Without a view, the flag from
                    ' myAdminErrorList is final, Check_In included.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpMailReseiveSmtpSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))
                        End If
                    ' The IPsec node reads from NetworkSetting.TcpipGeneral.Ipsec, under
                    ' TcpipGeneral like the DNS node.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminIpSecSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpIpSecSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim ObjectSfp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CIpsec
                                ObjectSfp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec

                                If (Not ObjectSfp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ObjectSfp = Nothing
                            End If
                        End If
                    ' The WebDAV server node reads from NetworkSetting.Http.WebDavServerSetting,
                    ' under the Http part.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpWebDavServerSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim ObjectSfp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
                                ObjectSfp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting

                                If (Not ObjectSfp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ObjectSfp = Nothing
                            End If
                        End If
                    ' The WebDAV node compares the WebDav part directly under NetworkSetting,
                    ' separate from the server settings under Http.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminWebDavSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpWebDavSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim ObjectSfp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CWebDavSetting
                                ObjectSfp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav

                                If (Not ObjectSfp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ObjectSfp = Nothing
                            End If
                        End If
                    ' The web service nodes all read from NetworkSetting.WebService; this one
                    ' compares its WebService member.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpWebServiceSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim ObjectSfp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CWebService
                                ObjectSfp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService

                                If (Not ObjectSfp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ObjectSfp = Nothing
                            End If
                        End If
                    ' The print service node compares WebService.PrintService as one object.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpPrintServiceSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim ObjectSfp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CPrintService
                                ObjectSfp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService

                                If (Not ObjectSfp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ObjectSfp = Nothing
                            End If
                        End If
                    ' The scan service node compares WebService.ScanService. It is the last case;
                    ' any node type not listed keeps the No_Edit set at the start of the loop.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                        If (Me.myAbstractMfpView(intCount) IsNot Nothing) Then
                            '---Mfp view created---'
                            enmEditFlag(intCount) = CType(Me.myAbstractMfpView(intCount), MfpScanServiceSetting).ReviewSubItem()
                        Else
                            '---Mfv view not created---'
                            enmEditFlag(intCount) = Me.myAdminErrorList.GetEditFlag(Me.FunctionValueArray(intCount))

                            If (enmEditFlag(intCount) = CEnumDefine.EEditFlag.Check_In) Then
                                Dim ObjectSfp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CScanService
                                ObjectSfp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService

                                If (Not ObjectSfp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService)) Then
                                    enmEditFlag(intCount) = Device.Common.CEnumDefine.EEditFlag.Changed
                                End If

                                ObjectSfp = Nothing
                            End If
                        End If
                End Select
            Next
        End Sub
    End Class
End Namespace
