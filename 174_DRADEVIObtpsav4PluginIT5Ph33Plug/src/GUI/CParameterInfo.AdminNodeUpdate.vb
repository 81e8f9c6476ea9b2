' Computes one edit flag per function-tree view of the administrator settings and writes it into
' the caller's enmEditFlag array. Each flag sits at the same index as the node type in
' FunctionValueArray and the view object in myAbstractMfpView. The node type picks a branch. A
' loaded view answers through its ReviewSubItem. With no view, myAdminErrorList.GetEditFlag
' answers, and a Modify answer is then checked by comparing a settings block of
' objDevice.DeviceData with the same block of objDevice.DeviceDataB02, which turns it into Delete
' when they differ. Container roots are always flagged Modify, and unlisted node types stay
' Ignore.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Private Sub Methods"

        ''' <summary>
        ''' enmEditFlag works as an output buffer. Every element from 0 to
        ''' UBound(FunctionValueArray) is overwritten and nothing is read from it first, so the
        ''' caller's earlier contents do not matter. The array must be at least that long, or the
        ''' first write past its end throws IndexOutOfRangeException. objDevice is touched only when
        ''' a view slot is empty, either to test fax sender enablement or when the error list
        ''' returns Modify. A Nothing device therefore goes unnoticed until one of those branches
        ''' runs and dereferences it.
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)

            ' UBound returns the highest index, not the length. With three node types in
            ' FunctionValueArray, viewIndex runs 0, 1, 2. A zero-length array gives UBound -1 and
            ' the loop body never runs. If FunctionValueArray itself is Nothing, UBound throws
            ' ArgumentNullException. myAbstractMfpView and enmEditFlag are indexed with the same
            ' viewIndex, so all three must be at least as long as FunctionValueArray, with
            ' matching positions describing the same tree node.
            For viewIndex As Integer = 0 To UBound(FunctionValueArray)

                ' Ignore is written first on every pass. The Select below has no Case Else, so any
                ' node type without its own Case leaves the flag at Ignore. A newly added admin
                ' tree node is therefore never reported as Modify or Delete until a Case is added
                ' for it here.
                enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Ignore
                ' Every Case follows one of three shapes. A loaded view's ReviewSubItem decides
                ' the flag. Or, with no view, the error list's flag is used and a Modify is
                ' refined by a DeviceData versus DeviceDataB02 comparison. Or, for container
                ' roots, the flag is fixed at Modify. Knowing which shape a node uses tells you
                ' where its flag really comes from.
                Select Case FunctionValueArray(viewIndex)
                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminRootType
                        ' A non-Nothing view is cast to the concrete page type belonging to this
                        ' node. If the slot holds an object of some other type, CType throws
                        ' InvalidCastException rather than yielding Nothing. The view stored at an
                        ' index must therefore match the node type stored at the same index of
                        ' FunctionValueArray.
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' When a view exists, its own review decides the flag and no
                            ' DeviceData comparison is made for this node. The loaded page is
                            ' taken as the source of truth over the stored device data.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAdminSetting).ReviewSubItem()
                        Else
                            ' GetEditFlag is passed FunctionValueArray(viewIndex), the same node
                            ' type value the Select is testing. The lookup is therefore per node
                            ' type, not per position, so two positions holding the same type would
                            ' get the same answer from the error list.
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                'AdminInfo
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The online support page answers through its own ReviewSubItem. The
                            ' contact comparison below applies only when that page has not been
                            ' loaded.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpOnlineSupportSetting).ReviewSubItem()
                        Else
                            ' Any error-list flag other than Modify is kept as it is, because the
                            ' comparison that follows runs only for Modify.
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' Only GeneralContact under DeviceDetailInfo.DeviceGeneralInfo is
                                ' compared for this node. Example: the error list returns Modify
                                ' and the current contact object is not Equal to the DeviceDataB02
                                ' one, so the flag becomes Delete. With equal contacts it stays
                                ' Modify. Other general-info fields cannot change this node's flag
                                ' through this branch.
                                If Not objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminScanType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The scanner page's review result is used directly. None of the six
                            ' Scan field comparisons below run when this view is loaded.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpScannerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The With block binds the current Scan settings. The other side
                                ' of each comparison is spelled out in full through DeviceDataB02,
                                ' because a With statement can hold only one object.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                                    ' Six separate If statements, not an ElseIf chain, test
                                    ' individual Scan fields. Each one that differs writes Delete
                                    ' again, so the result is the same whether one or all of them
                                    ' differ, and no later test can restore Modify. Example: only
                                    ' CompressJpeg differs, so the first two tests leave Modify,
                                    ' the third sets Delete, and the remaining three leave Delete
                                    ' alone.
                                    If Not .ScanFunction.RealTwainDefault.PanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    If Not .CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    If Not .CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ' CompactPdfQuality and CompactPDFOperationSetting are
                                    ' compared as two separate properties. A difference in either
                                    ' one alone is enough for Delete.
                                    If Not .CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    If Not .CompactPDFOperationSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPDFOperationSetting) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ' The scanner node compares ScanToUsb.IsEnable under
                                    ' PermanentSetting.Scan. The box node below compares a
                                    ' different object, Box.UsbList.ScanToUsb. A difference in one
                                    ' of those properties marks only the node that compares it.
                                    If Not .ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If


                        '20110713 SCANTOUSB

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminBoxSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The box setting page reports through ReviewSubItem, so the UsbList
                            ' comparisons below are reached only when that page is not loaded.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpBoxSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            ' As on the other nodes, these comparisons run only when the error
                            ' list returns Modify.
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' Only the three UsbList entries compared below take part. Other
                                ' parts of PermanentSetting.Box cannot turn this node's flag into
                                ' Delete.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box.UsbList
                                    ' As with Scan, the tests are independent Ifs. One mismatch
                                    ' among ScanToUsb, UsbPrint and UsbToBox is enough for Delete,
                                    ' and the order of the three tests does not affect the
                                    ' outcome.
                                    If Not .ScanToUsb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.ScanToUsb) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    If Not .UsbPrint.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbPrint) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    If Not .UsbToBox.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbToBox) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxRootType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The fax root has its own page type with a real review result. Unlike
                            ' the security, power, network and panel roots, it is not fixed at
                            ' Modify.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpFaxSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The four fax blocks are FaxID.ID, FaxSender, Information and
                                ' CircuitParameter, each compared against its DeviceDataB02
                                ' counterpart.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax
                                    ' An ElseIf chain stops at the first differing block, in the
                                    ' order FaxID.ID, FaxSender, Information, CircuitParameter.
                                    ' Every branch writes the same Delete, so the order changes
                                    ' only how many Equals calls run, not the result. Example:
                                    ' FaxID.ID matches and FaxSender differs, so Delete is set and
                                    ' Information and CircuitParameter are never compared.
                                    If Not .FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ElseIf Not .FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ElseIf Not .Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ElseIf Not .CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' Multi-line pages 2, 3 and 4 each have their own view class. A loaded
                            ' one decides its flag without the sender-enable test below.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Fax.MfpMultiLineSetting2).ReviewSubItem()
                        Else
                            ' Modify is preset before the sender check. When the line-2 sender is
                            ' not enabled, the node ends as Modify without asking the error list
                            ' or comparing any data.
                            enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify
                            ' IsFax2SenderEnable(objDevice) gates the rest of the branch. Only
                            ' when it returns True does the error-list flag replace the preset
                            ' Modify and, on Modify, the Default2 comparison run.
                            If IsFax2SenderEnable(objDevice) Then
                                enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                                If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                    With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender
                                        ' Only FaxSender.Default2 is compared here. A change to
                                        ' Default3 or Default4 cannot mark this node; those belong
                                        ' to the line-3 and line-4 nodes.
                                        If Not .Default2.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End With
                                End If
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Fax.MfpMultiLineSetting3).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify
                            If IsFax3SenderEnable(objDevice) Then
                                enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                                If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                    With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender
                                        ' FaxSender.Default3 is the only value this node compares
                                        ' against DeviceDataB02.
                                        If Not .Default3.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End With
                                End If
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Fax.MfpMultiLineSetting4).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify
                            If IsFax4SenderEnable(objDevice) Then
                                enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                                If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                    With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender
                                        If Not .Default4.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End With
                                End If
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The security info view is reviewed only for the call itself; its
                            ' return value is not stored. The flag is set to Modify right after,
                            ' whether or not a view exists.
                            CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpSecurityInfo).ReviewSubItem()
                        End If
                        ' Container roots such as this one have no error-list lookup and no data
                        ' comparison. They are reported as Modify every time.
                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' As for the security root, the review result is not used and Modify
                            ' is written unconditionally after the call.
                            CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpPawerManageInfo).ReviewSubItem()
                        End If
                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The sleep page's review result wins when the page is loaded. The
                            ' Power comparison below is used only otherwise.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.PowerManage.MfpSleepSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The whole PermanentSetting.Power object is compared in one
                                ' Equals call rather than field by field. Any difference that the
                                ' Power type's Equals detects yields Delete.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.PowerManage.MfpWeeklyTimerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' WeeklyTimer is also compared as a single object against the
                                ' DeviceDataB02 copy. The weekly timer page and the sleep page
                                ' therefore read disjoint parts of PermanentSetting.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.PowerManage.MfpRunSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The operating-day node maps to
                                ' PermanentSetting.WorkingDaySetting. The tree node name and the
                                ' property name differ, so the mapping here is the place to look
                                ' when tracing this node.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The network root is handled like the other roots: the view is
                            ' reviewed if it is loaded, then the flag is fixed at Modify. Each
                            ' network child node below carries its own comparison.
                            CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpNetworkInfo).ReviewSubItem()
                        End If
                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminDnsType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpDnsSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' DNS lives under NetworkSetting.TcpipGeneral, and this node
                                ' compares TcpipGeneral.Dns only. The IPsec node compares
                                ' TcpipGeneral.Ipsec, so a change in one of them does not mark the
                                ' other.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminRawType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpRawSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' RawPort is compared as one object. Any difference in the raw
                                ' port settings turns a Modify into Delete.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterMainRootType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpIPFilteringMain).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' Three tests cover the IP address filtering switch, the packet
                                ' filtering switch and PacketFiltering.IsDefaultPolicyEnable. The
                                ' address range list, the admission entries and the rejection
                                ' entries are compared by their own nodes, so none of them affects
                                ' this node.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering
                                    ' Each ElseIf is reached only when every earlier value
                                    ' matched. Example: both enable switches match and
                                    ' IsDefaultPolicyEnable differs, so the third branch sets
                                    ' Delete.
                                    If Not .IsIPAddressFilteringEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IsIPAddressFilteringEnable) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ElseIf Not .IsPacketFilteringEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IsPacketFilteringEnable) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ElseIf Not .PacketFiltering.IsDefaultPolicyEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.IsDefaultPolicyEnable) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    Else
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify
                                    End If
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPacketFilteringSetting
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpPacketFilteringSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' PacketFiltering.AddressRangeList is compared as a whole list
                                ' object. A difference in the default policy switch is handled by
                                ' the main IP filter node instead.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.AddressRangeList
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.AddressRangeList) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The IP filter root follows the root pattern: the review result is
                            ' not kept and the flag becomes Modify.
                            CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
                        End If
                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' IPv4 admission settings are compared as one object. The IPv6
                                ' admission node compares IPv6Admission separately.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' IPv4 rejection settings are compared as one object. The IPv6
                                ' rejection node compares IPv6Rejection separately.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRootType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The IPv6 filter root mirrors the IPv4 root: Modify every time, with
                            ' no data comparison.
                            CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpIPv6FilteringInfo).ReviewSubItem()
                        End If
                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.IPFiltering.MfpIPv6AdmissionSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' IPv6Admission is a sibling of Admission under IPFiltering. The
                                ' two nodes never compare each other's block.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.IPFiltering.MfpIPv6RejectionSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' IPv6Rejection is compared whole, so any difference the type's
                                ' Equals finds yields Delete.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIppType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpIppSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The IPP node compares NetworkSetting.Ipp as a whole.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFtpType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpFtpSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The FTP node maps to NetworkSetting.FtpClient.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSnmpType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpSnmpSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The SNMP node compares NetworkSetting.Snmp as a whole against
                                ' the stored copy.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSmbType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpSmbSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The SMB node maps to NetworkSetting.WindowsNetwork, not to a
                                ' property named after the node.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminBonjourType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpBonjourSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The Bonjour node compares NetworkSetting.Bonjour as one object.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpLdapSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                    ' An ElseIf chain tests DefaultServer first and then IsEnable.
                                    ' The individual entries of ServerList are compared by the
                                    ' five server nodes below, not here, so a changed server entry
                                    ' leaves this node at Modify.
                                    If Not .DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    ElseIf Not .IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) Then
                                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' All five LDAP server nodes share the MfpServerSetting view type.
                            ' When a view is loaded, its review decides the flag; the fixed list
                            ' index below matters only when no view exists.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                    ' Server node N compares ServerList at index N minus 1:
                                    ' Server1Type uses index 0, and so on up to Server5Type at
                                    ' index 4. Both the DeviceData and the DeviceDataB02 lists
                                    ' must reach that index, because reading past the end of
                                    ' either one throws.
                                    If Not .ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                    ' Index 1 belongs to the second server node. Swapping these
                                    ' indices would make two nodes report each other's changes.
                                    If Not .ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                    ' The third server node reads index 2 in both copies.
                                    If Not .ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                    ' The fourth server node reads index 3 in both copies.
                                    If Not .ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                    ' The fifth server node reads index 4, so each list needs at
                                    ' least five entries whenever this branch reaches the
                                    ' comparison.
                                    If Not .ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If
                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpEmailSmtpSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The SMTP mail node compares NetworkSetting.MailSend, the sending
                                ' side of the mail settings.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If


                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminEMailPopType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpEmailPopSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The POP mail node compares NetworkSetting.MailReceive. The
                                ' sending and receiving settings are tracked by separate nodes.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If



                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpTcpSocketSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The TCP socket node compares NetworkSetting.TcpSocket as a
                                ' whole.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpTimeCompensationSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The time compensation node maps to NetworkSetting.Ntp.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpReferGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The reference group node reads from
                                ' PermanentSetting.ReferLicenceSetting rather than from
                                ' NetworkSetting. The whole ReferLicenceGroupList is compared in
                                ' one call.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpSmimeSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The S/MIME node compares NetworkSetting.Smime as a whole.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The IPv6 address page's review result is stored here, but the next
                            ' statement overwrites it. The flag for this node is Modify in every
                            ' case.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpIpV6AddressInfo).ReviewSubItem()
                        End If
                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpMailReseiveSmtpSetting).ReviewSubItem()
                        Else
                            ' Mail-receive SMTP setting node: no data block is compared, so the
                            ' error list's flag stands as returned, including Modify.
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpIpSecSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' IPsec is compared under TcpipGeneral, next to the DNS block but
                                ' independent of it.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpWebDavServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The WebDAV server node reads
                                ' NetworkSetting.Http.WebDavServerSetting. The WebDAV client node
                                ' below reads NetworkSetting.WebDav, so the two do not share data.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpWebDavSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' NetworkSetting.WebDav is compared as a whole for the WebDAV
                                ' node.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpWebServiceSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The inner WebService property of NetworkSetting.WebService is
                                ' what this node compares. PrintService, ScanService,
                                ' DistributedScanSetting and DpwsExtensionSetting are siblings
                                ' handled by their own nodes.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpPrintServiceSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The print service node compares WebService.PrintService only.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpScanServiceSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The scan service node compares WebService.ScanService only.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminDistributedScanSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpDistributedScanSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The distributed scan node compares
                                ' WebService.DistributedScanSetting.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminDpwsExtensionType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The DPWS extension node compares the DpwsExtensionSetting object
                                ' with one Equals call. Its ProxySettingList entries are also
                                ' compared one by one by the three proxy nodes.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminProxySetting1
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' Proxy nodes read ProxySettingList inside
                                ' WebService.DpwsExtensionSetting. ProxySetting1 compares index 0,
                                ' ProxySetting2 index 1 and ProxySetting3 index 2. Both lists must
                                ' hold at least three entries before the third proxy node runs its
                                ' comparison.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                                    If Not .ProxySettingList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(0)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminProxySetting2
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                                    ' The second proxy node fixes index 1 on both sides of the
                                    ' comparison.
                                    If Not .ProxySettingList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(1)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If
                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminProxySetting3
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting
                                    ' The third proxy node fixes index 2 on both sides of the
                                    ' comparison.
                                    If Not .ProxySettingList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(2)) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If
                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSingleSignOnType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpSingleSignOnSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The single sign-on node compares
                                ' NetworkSetting.SingleSignOnService as a whole.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.SingleSignOnService
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPanelSettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The panel root follows the root pattern: the review is called, its
                            ' result is not used, and the flag is fixed at Modify.
                            CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpPanelInfo).ReviewSubItem()
                        End If
                        enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminAppKeySettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppKeySetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The application key node compares
                                ' PermanentSetting.Panel.ApplicationKey as one object.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSoftKeySettingType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpSoftKeySetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' Unlike most nodes, soft keys are compared entry by entry over a
                                ' counted range of SoftkeyList rather than with one list-level
                                ' Equals.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting
                                    Dim varMax As Integer
                                    ' The loop bound depends on PanelSizeInDouble. Double.Equals
                                    ' needs an exact match with the literal 10.1, so a value that
                                    ' merely rounds to 10.1 takes the Else path.
                                    If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.PanelSizeInDouble.Equals(10.1) Then
                                        ' Example: PanelSizeInDouble equals 10.1, so varMax is 5
                                        ' and the loop covers indices 0 to 5, six soft keys.
                                        varMax = 5
                                    Else
                                        ' Any other panel size gives varMax 4, so indices 0 to 4
                                        ' are checked, five soft keys. Both SoftkeyList copies
                                        ' must hold at least varMax plus one entries.
                                        varMax = 4
                                    End If
                                    ' The loop bound is inclusive, so varMax is the last index
                                    ' checked, not a count.
                                    For i As Integer = 0 To varMax
                                        ' Key, ApplicationId and Index are each compared with
                                        ' separate Ifs for every slot. Any one mismatch in any
                                        ' slot sets Delete, and later slots cannot undo it.
                                        ' Example: slot 2's ApplicationId differs while slots 0 to
                                        ' 5 otherwise match, giving Delete.
                                        If Not .SoftkeyList(i).Key.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(i).Key) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                        If Not .SoftkeyList(i).ApplicationId.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(i).ApplicationId) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                        If Not .SoftkeyList(i).Index.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(i).Index) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    Next
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AndroidPanel
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Network.MfpAndroidPanelSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The Android panel node reads from NetworkSetting rather than
                                ' from PermanentSetting.Panel, and compares the AndroidPanel
                                ' object as a whole.
                                With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AndroidPanel) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxSendAuthType
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.Fax.MfpSendAuth).ReviewSubItem()
                        Else
                            ' The fax send authentication node has no data comparison. Without a
                            ' view, the error-list flag is final.
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.RegApp
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' The registered application node compares
                                ' Panel.GroupAffiliationAppList as a whole. The individual OpenAPI
                                ' groups and apps are compared by the Group and RegApp_List nodes
                                ' below.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.Group1
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' All six group nodes share the MfpAppGroupSetting view type. Only the
                            ' fallback comparison distinguishes them, by list index.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' Group nodes 1 to 6 map to OpenapiAppGroupList items 0 to 5.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                                    ' The Count guard is read from the DeviceData list. When the
                                    ' current list holds fewer groups than the node number, no
                                    ' comparison runs and the error-list Modify stands. Example:
                                    ' with Count = 3, Group4 tests 3 > 3, which is false, so it
                                    ' keeps Modify, while Group3 tests 3 > 2 and is compared.
                                    If .Count > 0 Then
                                        ' Item(0) of the DeviceDataB02 list is read without its
                                        ' own count check. That list must hold at least as many
                                        ' entries as the guard allows, or the read fails.
                                        If Not .Item(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(0)) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.Group2
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                                    ' The second group is compared only when the current list
                                    ' holds at least two groups.
                                    If .Count > 1 Then
                                        If Not .Item(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(1)) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.Group3
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                                    ' The guard Count > 2 admits Item(2), the third group.
                                    If .Count > 2 Then
                                        If Not .Item(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(2)) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.Group4
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                                    ' The guard Count > 3 admits Item(3), the fourth group.
                                    If .Count > 3 Then
                                        If Not .Item(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(3)) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.Group5
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                                    ' The guard Count > 4 admits Item(4), the fifth group.
                                    If .Count > 4 Then
                                        If Not .Item(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(4)) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If
                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.Group6
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                                    ' The guard Count > 5 admits Item(5), the sixth and last group
                                    ' node. Groups beyond the sixth have no node here, so
                                    ' differences in them never mark any node through this branch.
                                    If .Count > 5 Then
                                        If Not .Item(5).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(5)) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End If
                                End With
                            End If
                        End If

                    ' Registered application list page: only the first entry of OpenapiAppList is
                    ' compared, and only when both the current and the stored list hold at least
                    ' one entry.
                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.RegApp_List
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The registered application list page answers through its own review
                            ' when it is loaded, skipping the guarded first-entry check.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpRegAppListSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' AndAlso short-circuits, so the DeviceDataB02 count is read only
                                ' after the current list is found non-empty. With either list
                                ' empty, the node keeps the error-list Modify.
                                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Count > 0 _
                                AndAlso objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Count > 0 Then
                                    ' Here the With binds a single list item rather than a
                                    ' settings block, so Equals below compares two application
                                    ' entries directly.
                                    With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0)
                                        If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0)) _
                                        Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                    End With
                                End If
                            End If
                        End If

                    Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminCommonPaperHandling
                        If Not myAbstractMfpView(viewIndex) Is Nothing Then
                            ' The common paper handling page's review result is used when it is
                            ' loaded.
                            enmEditFlag(viewIndex) = CType(myAbstractMfpView(viewIndex), MdiChild.AdminSetting.MfpCommonPaperHandlingSetting).ReviewSubItem()
                        Else
                            enmEditFlag(viewIndex) = myAdminErrorList.GetEditFlag(FunctionValueArray(viewIndex))
                            If enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify Then
                                ' PermanentSetting.CommonPaperHandling is compared as a whole.
                                ' This is the last node type handled; any node type beyond it
                                ' falls through the Select and stays Ignore.
                                With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
                                    If Not .Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) _
                                    Then enmEditFlag(viewIndex) = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                                End With
                            End If
                        End If

                End Select

            Next

        End Sub

#End Region

    End Class
End Namespace
