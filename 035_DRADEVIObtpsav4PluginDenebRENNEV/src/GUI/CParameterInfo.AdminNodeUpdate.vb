' Works out one edit-state flag for each administrator-settings node in FunctionValueArray and
' writes it into the caller's enmEditFlag array at the same index. The arrays FunctionValueArray,
' myAbstractMfpView and enmEditFlag are read in lockstep by index i. For most nodes, an open view
' at that index decides the flag through its ReviewSubItem result. With no view,
' myAdminErrorList.GetEditFlag is asked first. Only when it answers BLANK is the node's part of
' objDevice.DeviceData compared with the same path in objDevice.DeviceDataB02, and any inequality
' marks EDIT. A few container nodes always end as BLANK, and node types not listed in the Select
' Case stay NONE.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network


Imports System.Windows.Forms


Imports F1 = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting
Imports F2 = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports F3 = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.PowerManage
Imports F4 = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports F6 = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Network
Imports F7 = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Network.LDAP
Imports F8 = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Network.Proxy

Namespace GUI

    Partial Public Class CParameterInfo

        ''' <summary>
        ''' Fills enmEditFlag in place and returns nothing. Arrays are reference types, so element
        ''' writes made here reach the caller even though the array is passed ByVal. enmEditFlag and
        ''' myAbstractMfpView are indexed with the same i as FunctionValueArray, so each needs at
        ''' least UBound(FunctionValueArray) + 1 elements. Otherwise an IndexOutOfRangeException
        ''' stops the pass partway, and flags already written stay written. objDevice is only walked
        ''' through property paths and Equals calls here.
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag _
                                   , ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice)

            ' Holds the node type for the current index. It drives the Select Case and is also the
            ' key passed to myAdminErrorList.GetEditFlag, so the error lookup is per node type
            ' rather than per position in the array.
            Dim enmValue As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType
            ' UBound returns -1 for an empty FunctionValueArray, so the loop then runs zero times
            ' and enmEditFlag is left untouched. A Nothing array makes UBound throw
            ' ArgumentNullException before any flag is written. With three nodes, i takes 0, 1 and
            ' 2.
            For i As Integer = 0 To UBound(FunctionValueArray)
                ' Every slot is reset before the Select Case. A node type that matches no Case
                ' therefore ends the pass as NONE, rather than keeping whatever the caller or an
                ' earlier call left there. Each matched Case overwrites this value.
                enmEditFlag(i) = CEnumDefine.EEditFlag.NONE
                enmValue = FunctionValueArray(i)
                ' There is no Case Else, so unlisted node types keep the NONE set above. Nothing
                ' follows End Select inside the loop, so every Continue For below only cuts short
                ' the rest of its own Case; it never skips work belonging to another node.
                Select Case enmValue
                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminRootType
                        'Management Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' An open view wins over stored data, and its ReviewSubItem result
                            ' becomes the flag as returned. Option Strict On rules out late
                            ' binding, so the concrete view class must be named to make the call.
                            ' The CType needs the object at index i to be an MfpAdminSetting; any
                            ' other class throws InvalidCastException.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAdminSetting).ReviewSubItem()
                            Continue For
                        Else
                            ' With no view open, the error list is consulted first. The value it
                            ' returns for this node type is written straight into the slot and may
                            ' already be the final answer.
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            ' Any non-BLANK answer from the error list is final for this pass. The
                            ' root node has no data comparison of its own, so a BLANK answer
                            ' simply remains its flag.
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
                        'OnLineSupport
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' Same view-first rule as the root node; here the object at index i
                            ' must be an MfpOnlineSupportSetting for the cast to succeed.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpOnlineSupportSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Only GeneralContact under DeviceGeneralInfo is compared for this
                            ' node. Example: error list BLANK and contacts equal leaves BLANK;
                            ' error list BLANK and contacts different gives EDIT. Other
                            ' DeviceGeneralInfo members are not looked at, so a change in them
                            ' does not mark this node.
                            If (objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminScanType
                        'Scan
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpScannerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Only the DeviceData side is cached in scan. Each comparison below
                            ' still walks the full DeviceDataB02 path, so both objects need a
                            ' non-Nothing chain down to PermanentSetting.Scan, or a
                            ' NullReferenceException is raised.
                            Dim scan As CScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                            ' Each of the seven Scan comparisons is independent and can only raise
                            ' the flag to EDIT; none sets it back. Example: PanelLockTimeOut
                            ' equal, CompressMono equal and CompressJpeg different gives EDIT, and
                            ' the four later equal checks leave it EDIT. Of ScanFunction, only
                            ' RealTwainDefault.PanelLockTimeOut is compared.
                            If (scan.ScanFunction.RealTwainDefault.PanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If

                            If (scan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                            If (scan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If

                            'Compact PDF Quality Settings
                            If (scan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If

                            ' CompactPdfQuality and CompactPDFOperationSetting are compared as
                            ' whole objects. Whether a change inside them counts therefore rests
                            ' on how their Equals is defined, not on a field chosen here.
                            If (scan.CompactPDFOperationSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPDFOperationSetting) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT '異なる場合
                            End If

                            If (scan.ADFSkewSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ADFSkewSetting) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If

                            ' For the Scan node only the IsEnable member of Scan.ScanToUsb counts.
                            ' The Box node below compares a different ScanToUsb, the one in
                            ' Box.UsbList, as a whole.
                            If (scan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminBoxSettingType
                        'Box
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' The Box view must be an MfpBoxSetting. As everywhere in this method,
                            ' the view result is taken without consulting the error list.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpBoxSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For



                            ' The Box node compares three members of UsbList (ScanToUsb, UsbPrint
                            ' and UsbToBox) and nothing else from Box. As with Scan, each mismatch
                            ' sets EDIT without stopping the remaining checks.
                            Dim usblist As CUsbList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box.UsbList

                            If (usblist.ScanToUsb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.ScanToUsb) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If

                            If (usblist.UsbPrint.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbPrint) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If

                            If (usblist.UsbToBox.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbToBox) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If


                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType
                        'Fax
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpFaxSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' Fax fields are compared in a fixed order: FaxID.ID, then FaxSender,
                            ' then Information, then CircuitParameter. Unlike the Scan node, each
                            ' mismatch leaves the iteration at once, so later fields are not
                            ' compared once one differs. The resulting flag is EDIT either way.
                            Dim fax As CPermanentFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax


                            ' Example: IDs different gives EDIT, and the loop moves to the next
                            ' node without touching FaxSender. IDs equal, FaxSender equal and
                            ' Information different gives EDIT after three comparisons. Only the
                            ' ID member of FaxID takes part.
                            If (fax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                Continue For   '対象なし（二重チェックを避ける）
                            End If

                            ' FaxSender is compared whole for the Fax root node. The three
                            ' multi-line nodes below look only at its Default2, Default3 and
                            ' Default4 members.
                            If (fax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                Continue For   '対象なし（二重チェックを避ける）
                            End If

                            If (fax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                Continue For   '対象なし（二重チェックを避ける）
                            End If

                            ' CircuitParameter is the last check, so it needs no Continue For;
                            ' leaving the Case ends the iteration in the same way.
                            If (fax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type
                        'Fax Sender
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' The second-line view class comes from the F2 alias (the Fax view
                            ' namespace). The same view-first rule applies before any model gate.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F2.MfpMultiLineSetting2).ReviewSubItem()
                            Continue For

                        Else
                            ' The flag starts from BLANK here rather than the NONE set at the top.
                            ' A model without this sender line therefore shows BLANK, even though
                            ' the error list is never asked.
                            enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                            '対象機種かどうか
                            If (Me.IsFax2SenderEnable(objDevice) = True) Then
                                enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                                If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）
                                '管理者設定項目一覧
                                If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type
                        'Fax Sender
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F2.MfpMultiLineSetting3).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                            '対象機種かどうか
                            If (Me.IsFax3SenderEnable(objDevice) = True) Then
                                enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                                If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）
                                '管理者設定項目一覧
                                If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type
                        'Fax Sender
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F2.MfpMultiLineSetting4).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                            '対象機種かどうか
                            If (Me.IsFax4SenderEnable(objDevice) = True) Then
                                enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                                If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）
                                '管理者設定項目一覧
                                If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
                        'Management Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' ReviewSubItem is still called on an open Security view, but its
                            ' return value is not used; only the call itself takes place.
                            CType(Me.myAbstractMfpView(i), F1.MfpSecurityInfo).ReviewSubItem()
                        End If

                        ' This node neither consults the error list nor compares data. Its flag is
                        ' BLANK on every pass, with or without a view.
                        enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}


                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
                        'Management Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            CType(Me.myAbstractMfpView(i), F1.MfpPawerManageInfo).ReviewSubItem()
                        End If

                        ' The power management container is handled like Security: any open view
                        ' is reviewed, the result is dropped, and the flag is BLANK.
                        enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
                        'Sleep
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' The Sleep, Weekly, Learning Timer and Operating Day views come from
                            ' the F3 alias (the PowerManage namespace). Each must match its node
                            ' type at index i.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F3.MfpSleepSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）


                            ' The whole Power object is the unit of comparison for the Sleep node;
                            ' no narrower field is picked out.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        'Weekly
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F3.MfpWeeklyTimerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）


                            ' The Weekly node compares all of WeeklyTimer. The Learning Timer node
                            ' below compares only WeeklyTimer.LearningSetting. Both read the same
                            ' subtree, but each has its own error-list lookup and flag.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLearningTimer
                        'Learning Timer
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F3.MfpLearningTimerInfo).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）


                            ' This is the narrower check on LearningSetting inside WeeklyTimer.
                            ' Its result is computed independently of the Weekly node's result in
                            ' the same pass.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.LearningSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer.LearningSetting) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                        'Operating Day
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F3.MfpRunSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）


                            ' The Operating Day node maps to WorkingDaySetting under
                            ' PermanentSetting, compared as one object.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
                        'Network
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            CType(Me.myAbstractMfpView(i), F1.MfpNetworkInfo).ReviewSubItem()
                        End If

                        ' The Network container node is handled like Security: a review call only,
                        ' then BLANK on every pass.
                        enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminDnsType
                        'Dns 
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpDnsSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）


                            ' DNS compares only the Dns member of TcpipGeneral. Ipsec, also in
                            ' TcpipGeneral, is left to the IPsec node further down.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminRawType
                        'Raw
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpRawSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）


                            ' The Raw node compares RawPort as one object.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterMainRootType
                        'IPFilteringMain
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpIPFilteringMain).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' IPFilteringMain uses an ElseIf chain over three enable flags: IP
                            ' address filtering, packet filtering, and the packet filter's default
                            ' policy. The first mismatch decides EDIT and the rest are skipped. If
                            ' all three match, the Else branch writes BLANK.
                            Dim IPFiltering As CIPFiltering = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering

                            ' Example: IsIPAddressFilteringEnable equal and
                            ' IsPacketFilteringEnable different gives EDIT from the second branch,
                            ' and the default policy is not examined. The packet filter's address
                            ' range list is not part of this node.
                            If (IPFiltering.IsIPAddressFilteringEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IsIPAddressFilteringEnable) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            ElseIf (IPFiltering.IsPacketFilteringEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IsPacketFilteringEnable) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            ElseIf (IPFiltering.PacketFiltering.IsDefaultPolicyEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.IsDefaultPolicyEnable) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            Else

                                ' This rewrites the BLANK that GetEditFlag must already have
                                ' returned to reach this branch, so the outcome is unchanged.
                                enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPacketFilteringSetting
                        'IPFilteringPacketFiltering
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpPacketFilteringSetting).ReviewSubItem()
                            Continue For
                        Else
                            ' The packet filtering node consults the error list and then compares
                            ' AddressRangeList under PacketFiltering. The enable flags belong to
                            ' the IPFilteringMain node above.
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            '管理者設定
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.AddressRangeList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.AddressRangeList) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
                        'IPFiltering
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            CType(Me.myAbstractMfpView(i), F6.MfpIPFilteringInfo).ReviewSubItem()
                        End If

                        ' The IPv4 filtering container node is handled like Security: review only,
                        ' with BLANK as the flag.
                        enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                        'Admission
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' The admission and rejection view classes come from the F4 alias (the
                            ' IPFiltering namespace), not from F6 like the other network views.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F4.MfpAdmissionSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' IPv4 admission and rejection are separate nodes with separate
                            ' comparisons. For example, a change only in Rejection leaves
                            ' Admission BLANK when its own error-list answer is BLANK.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                        'Rejection
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F4.MfpRejectionSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRootType
                        'IPFiltering
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            CType(Me.myAbstractMfpView(i), F6.MfpIPv6FilteringInfo).ReviewSubItem()
                        End If

                        ' The IPv6 filtering container node is handled the same way: review only,
                        ' with BLANK as the flag.
                        enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType
                        'Admission
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F4.MfpIPv6AdmissionSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' IPv6 admission and rejection mirror the IPv4 nodes, but they read
                            ' IPv6Admission and IPv6Rejection and cast to the IPv6 view classes.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType
                        'Rejection
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F4.MfpIPv6RejectionSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIppType
                        'Ipp 
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpIppSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' The Ipp, Ftp, Snmp, Smb and Bonjour nodes each compare one
                            ' NetworkSetting member as a whole, and only after a BLANK error-list
                            ' answer.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFtpType
                        'Ftp
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpFtpSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' The FTP node's data is FtpClient, compared as one object.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType
                        'Snmp
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpSnmpSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSmbType
                        'Smb
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpSmbSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' The SMB node maps to WindowsNetwork, compared as one object.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType
                        'Bonjour
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpBonjourSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapType
                        'LDAP
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpLdapSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            'LDAP
                            Dim ldap As CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                            ' The LDAP node checks DefaultServer and then IsEnable through ElseIf,
                            ' so one mismatch is enough and the second check is then skipped.
                            ' ServerList is not compared here; each of its first five entries has
                            ' its own node below.
                            If (ldap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            ElseIf (ldap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If

                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
                        'LDAPサーバー1
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' All five LDAP server nodes cast to the same MfpServerSetting class.
                            ' Which server a view edits is not decided in this method; only the
                            ' view's ReviewSubItem result is used.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F7.MfpServerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Server N compares ServerList(N - 1): server 1 uses index 0 and
                            ' server 5 uses index 4. Neither list's Count is checked first. Both
                            ' the DeviceData and DeviceDataB02 lists therefore need at least N
                            ' entries whenever this node gets a BLANK error-list answer.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
                        'LDAPサーバー2
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F7.MfpServerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Server 2 reads index 1 on both sides, under the same unguarded-index
                            ' rule as server 1.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
                        'LDAPサーバー3
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F7.MfpServerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
                        'LDAPサーバー4
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F7.MfpServerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
                        'LDAPサーバー5
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F7.MfpServerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Server 5 reads index 4, so both lists need at least five entries to
                            ' reach this comparison.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
                        'EMail Smtp
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpEmailSmtpSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' SMTP sending is compared through MailSend; the POP node below uses
                            ' MailReceive.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType
                        'EMail Pop
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpEmailPopSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
                        'TCP Socket
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpTcpSocketSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' The TCP socket node compares TcpSocket as one object.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If
                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
                        'Time Compensation
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpTimeCompensationSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' The time compensation node maps to the Ntp member of NetworkSetting.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                        'UG-33Reference Group Settings
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpReferGroupSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' The reference group node compares ReferLicenceGroupList under
                            ' PermanentSetting.ReferLicenceSetting, not the whole
                            ' ReferLicenceSetting.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
                        'Smime Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpSmimeSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For   '対象なし（二重チェックを避ける）

                            ' The S/MIME node compares the Smime member of NetworkSetting.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                        'IPv6 Address Settings
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpIpV6AddressInfo).ReviewSubItem()
                        End If

                        ' No error-list lookup or data comparison is made for this node, so with
                        ' or without a view its final flag is BLANK.
                        enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                        'E-mail Settings
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpMailReseiveSmtpSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            ' This E-mail setting node has no data comparison. With no view,
                            ' whatever the error list returns, BLANK included, is the final flag.
                            Continue For
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
                        'IPsec Settings
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpIpSecSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' IPsec reads TcpipGeneral.Ipsec; DNS, in the same parent, is checked
                            ' by its own node.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                        'WebDav Server
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpWebDavServerSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' WebDav server settings live under Http, while the next node's WebDav
                            ' is a direct NetworkSetting member. The two are compared separately.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
                        'WebDav Settings
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpWebDavSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                        'Web Service
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpWebServiceSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' WebService.WebService, PrintService, ScanService,
                            ' DistributedScanSetting and DpwsExtensionSetting sit side by side
                            ' under WebService. Each is checked by its own node.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                        'Print Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpPrintServiceSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                        'Scan Settings
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpScanServiceSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminDistributedScanSettingType
                        'Distributed Scan Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpDistributedScanSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminDpwsExtensionType
                        'Device Management Settings
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpDpwsExtensionSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' DpwsExtensionSetting is compared whole here. It also holds
                            ' ProxySettingList, whose first three entries the proxy nodes compare
                            ' one by one, so a proxy difference can be judged by more than one
                            ' node.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting1
                        'Proxy1
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' The three proxy nodes share MfpProxySetting as their view class,
                            ' from the F8 alias.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F8.MfpProxySetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Proxy N uses ProxySettingList(N - 1), so reaching Proxy3's
                            ' comparison needs at least three entries on both sides. No Count
                            ' check guards the index.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(0)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting2
                        'Proxy2
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F8.MfpProxySetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(1)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting3
                        'Proxy3
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F8.MfpProxySetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(2)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSingleSignOnType
                        'Single Sign On
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpSingleSignOnSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' The single sign-on node compares SingleSignOnService as one object.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.SingleSignOnService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPanelSettingType
                        'Panel Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            CType(Me.myAbstractMfpView(i), F1.MfpPanelInfo).ReviewSubItem()
                        End If

                        ' The panel container node is handled like Security: review only, and the
                        ' flag is BLANK.
                        enmEditFlag(i) = CEnumDefine.EEditFlag.BLANK  'BLANK{空白}

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminAppKeySettingType
                        'Application
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppKeySetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' The application key node compares Panel.ApplicationKey under
                            ' PermanentSetting.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSoftKeySettingType
                        'SoftKey
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpSoftKeySetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Only the DeviceData side is cached. The DeviceDataB02 soft key list
                            ' is reached through its full path inside the loop.
                            Dim softKeySetting As CSoftKeySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting

                            Dim SoftkeyCount As Integer

                            '10.1inch
                            If (objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.PanelSizeInDouble.Equals(10.1) = True) Then
                                ' SoftkeyCount becomes the loop's upper bound, and VB For bounds
                                ' are inclusive. So 5 gives indices 0 to 5 (six keys), and 4 gives
                                ' indices 0 to 4 (five keys).
                                SoftkeyCount = 5
                            Else
                                SoftkeyCount = 4
                            End If

                            ' Both SoftkeyList collections need at least SoftkeyCount + 1 entries.
                            ' Each key is compared on Key, ApplicationId and Index. Any mismatch
                            ' on any key sets EDIT, and the loop still runs to its end.
                            For n As Integer = 0 To SoftkeyCount
                                If (softKeySetting.SoftkeyList(n).Key.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(n).Key) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If

                                If (softKeySetting.SoftkeyList(n).ApplicationId.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(n).ApplicationId) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If

                                If (softKeySetting.SoftkeyList(n).Index.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(n).Index) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            Next

                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AndroidPanel
                        'Android Panel
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F6.MfpAndroidPanelSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' The Android panel node reads AndroidPanel from NetworkSetting, not
                            ' from PermanentSetting.Panel.
                            If (objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AndroidPanel) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxSendAuthType
                        'Fax Send Authentication
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F2.MfpSendAuth).ReviewSubItem()
                            Continue For
                        Else
                            ' Fax send authentication has no data comparison. With no view, the
                            ' error-list answer alone is the flag.
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            Continue For
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.RegApp
                        'Application Setting
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For
                            ' The Application Setting node compares GroupAffiliationAppList under
                            ' Panel.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group1
                        'Group1
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            ' Group1 to Group6 all cast to MfpAppGroupSetting. Which group a view
                            ' shows is not decided here.
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppGroupSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For
                            ' Group1 compares the first entry of OpenapiAppGroupList. The Count
                            ' guard looks at the DeviceData list only, and the DeviceDataB02 list
                            ' is indexed at the same position without a check. With Count 0 the
                            ' comparison is skipped and the flag stays BLANK.
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            If (openapiAppGroupList.Count > 0) Then
                                If (openapiAppGroupList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(0)) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group2
                        'Group2
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppGroupSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            ' GroupN is compared only when the DeviceData list holds at least N
                            ' groups. Group2 needs Count > 1, so with Count 1 Group2 stays BLANK
                            ' while Group1 is still compared.
                            If (openapiAppGroupList.Count > 1) Then
                                If (openapiAppGroupList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(1)) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group3
                        'Group3
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppGroupSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            If (openapiAppGroupList.Count > 2) Then
                                If (openapiAppGroupList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(2)) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group4
                        'Group4
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppGroupSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            If (openapiAppGroupList.Count > 3) Then
                                If (openapiAppGroupList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(3)) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group5
                        'Group5
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppGroupSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For
                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            If (openapiAppGroupList.Count > 4) Then
                                If (openapiAppGroupList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(4)) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group6
                        'Group6
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpAppGroupSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            Dim openapiAppGroupList As COpenapiAppGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                            ' Group6 requires Count > 5, that is at least six groups, before index
                            ' 5 is compared on both sides.
                            If (openapiAppGroupList.Count > 5) Then
                                If (openapiAppGroupList(5).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(5)) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                                End If
                            End If
                        End If

                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.RegApp_List
                        'RegApp List
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpRegAppListSetting).ReviewSubItem()
                            Continue For
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then Continue For

                            ' Only the first OpenapiAppList entry is compared, with no Count guard
                            ' on either side. Both lists therefore need at least one entry when
                            ' this node gets a BLANK error-list answer.
                            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) = False) Then
                                enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT  '異なる場合
                            End If
                        End If

                    ' This last Case writes its result without Continue For. Because the loop body
                    ' ends after End Select, nesting the comparison under a positive BLANK test
                    ' gives the same outcome as the early-exit pattern used above.
                    Case CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminCommonPaperHandling
                        If (Not Me.myAbstractMfpView(i) Is Nothing) Then
                            enmEditFlag(i) = CType(Me.myAbstractMfpView(i), F1.MfpCommonPaperHandlingSetting).ReviewSubItem()
                        Else
                            enmEditFlag(i) = Me.myAdminErrorList.GetEditFlag(enmValue)
                            If (enmEditFlag(i) = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.BLANK) Then
                                ' CommonPaperHandling under PermanentSetting is compared as one
                                ' object, and a mismatch raises the BLANK answer to EDIT.
                                If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) = False) Then
                                    enmEditFlag(i) = CEnumDefine.EEditFlag.EDIT
                                End If
                            End If
                        End If
                End Select
            Next

        End Sub
    End Class
End Namespace
