' Computes an edit flag for every node of the administrator-settings function tree and writes it
' into a caller-supplied array at the same index, so the caller can tell which settings pages hold
' changes. For each index, the node type in FunctionValueArray selects a branch. If
' myAbstractMfpView holds a view at that index, the view's ReviewSubItem result becomes the flag.
' Otherwise the flag stored in myAdminErrorList for that node type is used, and when that flag is
' Leaved the matching part of objDevice.DeviceData is compared with the same part of
' objDevice.DeviceDataB02; any difference turns the flag into Effected. FunctionValueArray,
' myAbstractMfpView and the flag array are read as parallel arrays, and the NetWare and AppleTalk
' branches also refresh the myModifiedNetware and myModifiedAppleTalk fields. Option Strict Off
' allows late binding and implicit narrowing conversions, but the DirectCast calls below still
' check the runtime type of each view.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.PowerManage
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.LDAP

Namespace GUI
    ''' <summary>
    ''' パラメータ情報の管理を行うクラス
    ''' </summary>
    ''' <remarks>
    ''' Class History : for V4.0 new create
    ''' </remarks>
    Partial Public Class CParameterInfo

#Region " ﾒﾝﾊﾞ定数 "
#End Region

#Region " ﾒﾝﾊﾞ変数 "
#End Region

#Region " プロパティ "
#End Region

#Region " コンストラクタ "
#End Region

#Region " 変更管理 "

        ''' <summary>管理者設定(変更管理)</summary>
        ''' <param name="enmEditFlag"></param>
        ''' <param name="objDevice"></param>
        ''' <remarks>
        ''' Class History : for V4.0 new create
        ''' </remarks>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As EEditFlag, ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice)

            ' intIndex is the one position shared by the node-type array, the view array and the
            ' flag array. Keeping these three aligned index by index is what ties each flag to the
            ' right tree node.
            Dim intIndex As Integer
            ' For a zero-length FunctionValueArray, UBound returns -1, so the body never runs and
            ' the flag array is not touched. If FunctionValueArray is Nothing, UBound throws
            ' instead. enmEditFlag and myAbstractMfpView must each have at least
            ' UBound(FunctionValueArray) + 1 entries, because every index is used in all three.
            ' enmEditFlag is passed ByVal, but only the array reference is copied, so each element
            ' written here is seen in the caller's array.
            For intIndex = 0 To UBound(FunctionValueArray)
                ' Added is only a default. Every Case below overwrites it, so an index keeps Added
                ' only when its node type matches none of the listed admin node types.
                enmEditFlag(intIndex) = EEditFlag.Added

                ' The node type at this index is matched against each admin node type in turn.
                ' Only the first matching Case runs, since Visual Basic Case blocks do not fall
                ' through. Locals declared with Dim inside one Case are scoped to that Case alone.
                Select Case FunctionValueArray(intIndex)
                    ' Root node. With a view loaded, ReviewSubItem decides the flag. With no view,
                    ' the flag stored in myAdminErrorList is used as it is: the If on Leaved below
                    ' has an empty body, so no device-data comparison takes place for this node.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminRootType 'Root
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            ' DirectCast succeeds only if the view at this index is an
                            ' MfpAdminSetting or a type derived from it. Any other type raises
                            ' InvalidCastException rather than yielding Nothing. The same holds
                            ' for every cast to a specific view type below.
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpAdminSetting).ReviewSubItem()
                        Else
                            ' GetEditFlag is looked up by node type, not by array index. If two
                            ' indexes held the same node type, both would receive the same
                            ' fallback flag.
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminRootType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                            End If
                        End If

                    ' On-line support node. Its fallback compares only the GeneralContact block
                    ' under the device detail information in the two device data copies; no other
                    ' part of the general information is examined.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType 'On-Lineサポート
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpOnlineSupportSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType)

                            ' The device-data comparison runs only when the stored flag is Leaved.
                            ' Any other stored flag, such as Effected, is returned unchanged and
                            ' the device data is not read at all. This gating is the same in every
                            ' fallback below that compares data.
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                ' BaseContact holds a reference into DeviceData. Setting it to
                                ' Nothing further down only clears this local variable and leaves
                                ' the device object unchanged.
                                Dim BaseContact As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CGeneralContact = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact
                                ' Comparison binds tighter than Not in Visual Basic, so Not
                                ' (a.Equals(b)) = True is read as Not ((a.Equals(b)) = True); the
                                ' test is true exactly when Equals returns False. For example, if
                                ' Equals returns True, then True = True gives True and Not gives
                                ' False, so the flag stays Leaved. What counts as equal depends on
                                ' how the contact type defines Equals.
                                If (Not (BaseContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If

                                ' Clearing the local has no effect outside this Case body. The
                                ' same clearing step closes every comparison block below.
                                BaseContact = Nothing
                            End If
                        End If

                    ' Scan node. Unlike most nodes, its fallback checks several separate fields
                    ' instead of one whole object: the RealTwainDefault panel lock timeout,
                    ' CompressMono, CompressJpeg, CompactPdfQuality and the ScanToUsb enable
                    ' switch. A difference confined to any other field of the scan setting leaves
                    ' the flag at Leaved.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminScanType 'スキャン機能
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpScannerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminScanType)

                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseScan As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

                                ' The panel lock timeout is a String compared with String.Equals,
                                ' which is ordinal. Values that differ only in letter case or
                                ' surrounding spaces therefore count as different. If the
                                ' DeviceData value is Nothing, the instance call throws
                                ' NullReferenceException.
                                Dim BasePanelLock As String = BaseScan.ScanFunction.RealTwainDefault.PanelLockTimeOut
                                If (Not (BasePanelLock.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BasePanelLock = Nothing

                                ' Each field check is a separate If rather than an ElseIf, so
                                ' every field is compared even after one has set Effected. Suppose
                                ' only CompressJpeg differs: the panel lock and CompressMono
                                ' checks keep Leaved, the CompressJpeg check sets Effected, and
                                ' the later equal fields do not undo it, because no branch writes
                                ' Leaved back.
                                If (Not (BaseScan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                If (Not (BaseScan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                If (Not (BaseScan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                ' For Scan to USB, only the IsEnable value is compared, not the
                                ' rest of the ScanToUsb object.
                                If (Not (BaseScan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If

                                BaseScan = Nothing
                            End If
                        End If

                    ' Fax root node. Its fallback compares FaxID.ID, FaxSender, Information and
                    ' CircuitParameter of the permanent fax setting. MultiLinesSetting, which sits
                    ' under the same fax object, is not checked here; the multi-line node below
                    ' handles it.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxRootType 'Fax機能
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpFaxSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxRootType)

                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseFax As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax
                                ' The four fax tests form an ElseIf chain, so the first difference
                                ' found ends the checks. For example, if FaxID.ID matches but
                                ' FaxSender differs, the second test sets Effected and Information
                                ' and CircuitParameter are never compared. The resulting flag is
                                ' the same as checking all four, since one difference is enough.
                                If (Not (BaseFax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                ElseIf (Not (BaseFax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                ElseIf (Not (BaseFax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                ElseIf (Not (BaseFax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseFax = Nothing
                            End If
                        End If

                    ' Fax multi-line node. Its fallback compares the whole MultiLinesSetting
                    ' object under the permanent fax setting. The local name BaseFax is reused
                    ' here with a different type, which compiles because each Case body has its
                    ' own scope.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType  'Fax複合機能
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpMultiLineSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType)

                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseFax As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
                                If (Not (BaseFax.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseFax = Nothing
                            End If
                        End If

                    ' Security root is a grouping node. On a loaded view, ReviewSubItem is invoked
                    ' with Call and any result is discarded. The flag then becomes Leaved whether
                    ' or not a view exists, and myAdminErrorList is never consulted for this node
                    ' type.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSecurityRootType  'セキュリティ
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            Call DirectCast(myAbstractMfpView(intIndex), MfpSecurityInfo).ReviewSubItem()
                        End If
                        ' Leaved is written after the If, so it replaces the Added default on both
                        ' paths.
                        enmEditFlag(intIndex) = EEditFlag.Leaved

                    ' Power-management root follows the same pattern as the security root.
                    ' ReviewSubItem runs only on a loaded view, nothing it returns is kept, and
                    ' the flag ends as Leaved on both paths.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType  '省エネ設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            Call DirectCast(myAbstractMfpView(intIndex), MfpPawerManageInfo).ReviewSubItem()
                        End If
                        enmEditFlag(intIndex) = EEditFlag.Leaved

                    ' Sleep node. Its fallback compares the whole PermanentSetting.Power object of
                    ' the two device data copies, so any difference inside that object marks the
                    ' node Effected.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSleepSettingType  'スリープ設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpSleepSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSleepSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BasePower As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power
                                If (Not (BasePower.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BasePower = Nothing
                            End If
                        End If

                    ' Weekly timer node. Its fallback compares the PermanentSetting.WeeklyTimer
                    ' object of the two copies as one value, through that type's Equals.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType  '週間タイマー
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpWeeklyTimerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseWeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                                If (Not (BaseWeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseWeeklyTimer = Nothing
                            End If
                        End If

                    ' Operating-day node. Its view type is MfpRunSetting, and its fallback
                    ' compares the PermanentSetting.WorkingDaySetting object of the two copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType  '稼働日設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpRunSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseWorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWorkingDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                                If (Not (BaseWorkingDaySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseWorkingDaySetting = Nothing
                            End If
                        End If

                    ' Network root is another grouping node. ReviewSubItem runs on a loaded view
                    ' with its result unused, and the flag is set to Leaved on both paths.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetworkRootType  'ネットーワーク
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            Call DirectCast(myAbstractMfpView(intIndex), MfpNetworkInfo).ReviewSubItem()
                        End If
                        enmEditFlag(intIndex) = EEditFlag.Leaved

                    ' DNS node. Its fallback compares the Dns object under
                    ' NetworkSetting.TcpipGeneral. Other TcpipGeneral members, such as Ipsec, are
                    ' checked by their own nodes.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminDnsType  'DNS設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpDnsSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminDnsType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseDns As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CDns = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                                If (Not (BaseDns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseDns = Nothing
                            End If
                        End If

                    ' Raw node. Its fallback compares the NetworkSetting.RawPort object of the two
                    ' copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminRawType  'Raw設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpRawSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminRawType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseRawPort As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CRawPort = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort
                                If (Not (BaseRawPort.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseRawPort = Nothing
                            End If
                        End If


                    ' IP filtering root is a grouping node. Its flag is fixed at Leaved after any
                    ' ReviewSubItem call, just like the other root nodes without their own
                    ' comparison.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType  'IPフィルタリング
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            Call DirectCast(myAbstractMfpView(intIndex), MfpIPFilteringInfo).ReviewSubItem()
                        End If
                        enmEditFlag(intIndex) = EEditFlag.Leaved

                    ' Admission node. Its fallback compares only IPFiltering.Admission. Because
                    ' Rejection is compared by its own node, a change in one list marks only that
                    ' list's node.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType  'IPフィルタリング(許可)
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpAdmissionSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseAdmission As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CAdmission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission
                                If (Not (BaseAdmission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseAdmission = Nothing
                            End If
                        End If

                    ' Rejection node. Its fallback compares IPFiltering.Rejection of the two
                    ' copies, independently of the admission list above.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType  'IPフィルタリング(拒否)
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpRejectionSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseRejection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CRejection = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection
                                If (Not (BaseRejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseRejection = Nothing
                            End If
                        End If

                    ' NetWare node. Its fallback compares the whole NetworkSetting.NetWare object.
                    ' The final flag is then also copied into myModifiedNetware just below.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetWareType  'NetWare設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpNetwereSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetWareType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseNetWare As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNetWare = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare
                                If (Not (BaseNetWare.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseNetWare = Nothing
                            End If
                        End If
                        ' This If runs after the choice between view and fallback, so
                        ' myModifiedNetware follows the final flag from either path. It becomes
                        ' True only for Effected and False for Leaved or any other flag. When no
                        ' index holds a NetWare node, the field is not written, so the value from
                        ' an earlier call remains.
                        If (enmEditFlag(intIndex) = EEditFlag.Effected) Then
                            Me.myModifiedNetware = True
                        Else
                            Me.myModifiedNetware = False
                        End If

                    ' IPP node. Its fallback compares the NetworkSetting.Ipp object of the two
                    ' device data copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIppType  'IPP設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpIppSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIppType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseIpp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIpp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp
                                If (Not (BaseIpp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseIpp = Nothing
                            End If
                        End If

                    ' FTP node. Its fallback compares the NetworkSetting.FtpClient object, which
                    ' is the only FTP-related member this method looks at.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFtpType  'FTP設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpFtpSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFtpType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseFtp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CFtpClient = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient
                                If (Not (BaseFtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseFtp = Nothing
                            End If
                        End If

                    ' SNMP node. Its fallback compares the NetworkSetting.Snmp object of the two
                    ' copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSnmpType  'SNMP設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpSnmpSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSnmpType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseSnmp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSnmp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp
                                If (Not (BaseSnmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseSnmp = Nothing
                            End If
                        End If

                    ' SMB node. Its view type is MfpSmbSetting, and its fallback compares
                    ' NetworkSetting.WindowsNetwork.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSmbType  'SMB設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpSmbSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSmbType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseTcpSmb As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWindowsNetwork = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                                If (Not (BaseTcpSmb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseTcpSmb = Nothing
                            End If
                        End If

                    ' AppleTalk node. Its fallback compares the NetworkSetting.AppleTalk object,
                    ' and the final flag is then mirrored into myModifiedAppleTalk.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminAppleTalkType  'AppleTalk設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpAppleTalkSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminAppleTalkType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseAppleTalk As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CAppleTalk = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk
                                If (Not (BaseAppleTalk.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseAppleTalk = Nothing
                            End If
                        End If
                        ' As with NetWare, myModifiedAppleTalk is True only when the final flag is
                        ' Effected, whether that flag came from the view or from the fallback. If
                        ' no index holds an AppleTalk node, the field keeps its previous value.
                        If (enmEditFlag(intIndex) = EEditFlag.Effected) Then
                            Me.myModifiedAppleTalk = True
                        Else
                            Me.myModifiedAppleTalk = False
                        End If

                    ' Bonjour node. Its fallback compares the NetworkSetting.Bonjour object of the
                    ' two copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminBonjourType  'Bonjour設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpBonjourSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminBonjourType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseBonjour As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CBonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour
                                If (Not (BaseBonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseBonjour = Nothing
                            End If
                        End If

                    ' LDAP node. Its fallback compares only DefaultServer and IsEnable. The
                    ' entries in ServerList are checked by the five server nodes that follow, so
                    ' an edit confined to one server entry does not mark this node.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapType 'LDAP設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpLdapSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseLdap As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                                ' The two LDAP tests form an ElseIf chain. If DefaultServer
                                ' already differs, IsEnable is not compared; the outcome is the
                                ' same because either difference alone gives Effected.
                                If (Not (BaseLdap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                ElseIf (Not (BaseLdap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseLdap = Nothing
                            End If
                        End If

                    ' Each of the five LDAP server nodes casts its view to MfpServerSetting and
                    ' differs only in the ServerList position it compares. Server1 reads position
                    ' 0, Server2 position 1, and so on up to Server5 at position 4. The fallback
                    ' needs an entry at that position in both copies' ServerList.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type  '1:実行ユーザー用
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseLdapServer1 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                ' Only ServerList(0) is compared here. For example, if
                                ' ServerList(0) is equal in both copies but ServerList(1) differs,
                                ' this node stays Leaved and the Server2 node becomes Effected.
                                If (Not (BaseLdapServer1.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0))) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseLdapServer1 = Nothing
                            End If
                        End If

                    ' Second LDAP server node. Its steps match the first server node, but the
                    ' fallback compares ServerList(1).
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type  '2:実行ユーザー用
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseLdapServer2 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If (Not (BaseLdapServer2.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1))) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseLdapServer2 = Nothing
                            End If
                        End If

                    ' Third LDAP server node. Its fallback compares ServerList(2) of the two
                    ' copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type  '3:所有者認証用
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseLdapServer3 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If (Not (BaseLdapServer3.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2))) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseLdapServer3 = Nothing
                            End If
                        End If

                    ' Fourth LDAP server node. Its fallback compares ServerList(3) of the two
                    ' copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type  '4:所有者認証用
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseLdapServer4 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If (Not (BaseLdapServer4.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3))) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseLdapServer4 = Nothing
                            End If
                        End If

                    ' Fifth LDAP server node. Its fallback compares ServerList(4), the highest
                    ' position this method reads.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type  '5:所有者認証用
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseLdapServer5 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                                If (Not (BaseLdapServer5.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4))) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseLdapServer5 = Nothing
                            End If
                        End If

                    ' E-mail send node. Its fallback compares the NetworkSetting.MailSend object
                    ' of the two copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType  'Eメール送信
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpEmailSmtpSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseMailSend As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailSend = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend
                                If (Not (BaseMailSend.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseMailSend = Nothing
                            End If
                        End If

                    ' E-mail receive node. Its fallback compares the NetworkSetting.MailReceive
                    ' object of the two copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailPopType  'Eメール受信
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpEmailPopSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailPopType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseMailReceive As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CMailReceive = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive
                                If (Not (BaseMailReceive.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseMailReceive = Nothing
                            End If
                        End If

                    ' External device connection node. Its fallback compares the
                    ' NetworkSetting.TcpSocket object of the two copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTcpSocketType  '外部装置接続設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpTcpSocketSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTcpSocketType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseTcpSocket As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CTcpSocket = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket
                                If (Not (BaseTcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseTcpSocket = Nothing
                            End If
                        End If

                    ' Time correction node. Its fallback compares the NetworkSetting.Ntp object of
                    ' the two copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType  '時刻補正設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpTimeCompensationSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseNtp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CNtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp
                                If (Not (BaseNtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseNtp = Nothing
                            End If
                        End If

                    ' Reference group node. Unlike the network nodes, its fallback reads from
                    ' PermanentSetting, comparing ReferLicenceSetting.ReferLicenceGroupList.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType '参照グループ設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpReferGroupSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseReferLicenceGroupList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList
                                If (Not (BaseReferLicenceGroupList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseReferLicenceGroupList = Nothing
                            End If
                        End If

                    ' S/MIME node. Its fallback compares the NetworkSetting.Smime object of the
                    ' two copies.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType 'S/MIME設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpSmimeSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseSmime As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CSmimeSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime
                                If (Not (BaseSmime.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseSmime = Nothing
                            End If
                        End If

                    ' IPv6 address node. When a view exists, the ReviewSubItem result is stored
                    ' first and then replaced by the Leaved written after the If. The node
                    ' therefore ends as Leaved on both paths, and myAdminErrorList is not read for
                    ' it.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType  'IPv6アドレス設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpIpV6AddressInfo).ReviewSubItem()
                        End If
                        enmEditFlag(intIndex) = EEditFlag.Leaved
                    ' SMTP setting node. With no view, the flag stored in myAdminErrorList is used
                    ' as it is, because no device-data comparison follows. A stored Leaved
                    ' therefore stays Leaved even if the two copies differ.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType  'SMTP設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpMailReseiveSmtpSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType)
                        End If

                    ' IP and IPsec filtering node. Its fallback compares the Ipsec object under
                    ' NetworkSetting.TcpipGeneral, the same parent the DNS node reads from.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType  'ＩＰ＆ＩＰｓｅｃフィルタリング設定
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpIpSecSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseIpsec As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CIpsec = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                                If (Not (BaseIpsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseIpsec = Nothing
                            End If
                        End If


                    ' WebDAV server node. Its fallback compares the WebDavServerSetting object
                    ' found under NetworkSetting.Http.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType  ' WebDAV server
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpWebDavServerSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseWebDavServer As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CWebDavServerSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting
                                If (Not (BaseWebDavServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseWebDavServer = Nothing
                            End If
                        End If

                    ' WebDAV node. Its fallback compares NetworkSetting.WebDav, which is a
                    ' separate object from the WebDAV server setting under Http, so each can mark
                    ' its own node.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType  ' WebDav
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpWebDavSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseWebDav As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebDavSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav
                                If (Not (BaseWebDav.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseWebDav = Nothing
                            End If
                        End If

                    ' Web services node. Its fallback compares the WebService member nested inside
                    ' NetworkSetting.WebService.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType  ' WebServices
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpWebServiceSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseWebServices As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CWebService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService
                                If (Not (BaseWebServices.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseWebServices = Nothing
                            End If
                        End If

                    ' Print service node. Its fallback compares the PrintService member under
                    ' NetworkSetting.WebService, separately from the WebService member above.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType  ' WebServices
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpPrintServiceSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BasePrintService As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CPrintService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService
                                If (Not (BasePrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BasePrintService = Nothing
                            End If
                        End If

                    ' Scan service node, the last Case. Its fallback compares the ScanService
                    ' member under NetworkSetting.WebService. As with every Case, the flag stays
                    ' Added only if no branch writes it.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType  ' WebServices
                        If (myAbstractMfpView(intIndex) IsNot Nothing) Then
                            enmEditFlag(intIndex) = DirectCast(myAbstractMfpView(intIndex), MfpScanServiceSetting).ReviewSubItem()
                        Else
                            enmEditFlag(intIndex) = myAdminErrorList.GetEditFlag(CiOpPh20PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType)
                            If (enmEditFlag(intIndex) = EEditFlag.Leaved) Then
                                Dim BaseScanService As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CScanService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService
                                If (Not (BaseScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService)) = True) Then
                                    enmEditFlag(intIndex) = EEditFlag.Effected
                                End If
                                BaseScanService = Nothing
                            End If
                        End If

                End Select
            Next intIndex
        End Sub

#End Region

    End Class

End Namespace
