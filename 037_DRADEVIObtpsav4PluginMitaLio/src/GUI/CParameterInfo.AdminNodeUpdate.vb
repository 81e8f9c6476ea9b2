' Works out an edit flag for each entry of the administrator settings tree, and hands the flags
' back through the array the caller passes in. UpdateAdminNode walks FunctionValueArray by index.
' It uses the same index into myAbstractMfpView and enmEditFlag, so the three arrays must line up
' slot for slot. When a node's view is open, the flag comes from that view's ReviewSubItem.
' Otherwise it comes from myAdminErrorList.GetEditFlag, and when that returns enumIncapacity, the
' matching part of objDevice.DeviceData is compared with the same part of objDevice.DeviceDataB02
' to decide whether to switch to enumeDifferent. The NetWare and AppleTalk cases also copy their
' result into the class fields myModifiedNetware and myModifiedAppleTalk.
Option Strict Off
Option Explicit On

#Region "Imports宣言"
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.PowerManage
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Network.IPFiltering

#End Region

#Region "CParameterInfo"
Namespace GUI

''' <summary>
''' CParameterInfo管理クラス
''' </summary>
''' <remarks>CParameterInfo管理クラス<br/>
''' </remarks>
Partial Public Class CParameterInfo

    ''' <summary>
    ''' Fills enmEditFlag in place, one slot per entry of FunctionValueArray. The array is passed
    ''' ByVal, but arrays are reference types, so the caller sees every element written here.
    ''' enmEditFlag and myAbstractMfpView must both accept every index from 0 to
    ''' UBound(FunctionValueArray), or the loop throws IndexOutOfRangeException. objDevice is only
    ''' read, and only in the fallback branches. Example: FunctionValueArray = {AdminRootType,
    ''' AdminDnsType}, with a view open at 0 and none at 1, gives slot 0 the root view's
    ''' ReviewSubItem result. Slot 1 gets GetEditFlag's value, or enumeDifferent when that value is
    ''' enumIncapacity and the two DNS blocks are not Equal.
    ''' </summary>
    Private Sub UpdateAdminNode(ByVal enmEditFlag() As CEnumDefine.EEditFlag, ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice)
        Dim intCounter As Integer
        ' Node type of the current slot, read once per pass so the same value drives both the
        ' Select Case and every GetEditFlag lookup in the branch that runs.
        Dim FunctionValue As CMitaLioTypes.FunctionTreeNodeType
        '親ノード
        For intCounter = 0 To UBound(FunctionValueArray)

            ' Each slot is reset to enumNULL before its Case runs. A node type with no Case below
            ' therefore leaves enumNULL in the caller's array rather than a flag from an earlier
            ' call. With an empty FunctionValueArray, UBound is -1 and the loop body never runs,
            ' so enmEditFlag is left untouched.
            enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumNULL

            ' Looked up by the loop index, so FunctionValueArray(intCounter),
            ' myAbstractMfpView(intCounter) and enmEditFlag(intCounter) all describe the same tree
            ' node.
            FunctionValue = FunctionValueArray(intCounter)

            ' Every Case follows one of three patterns. In the first, an open view supplies the
            ' flag through ReviewSubItem. In the second, with no view, GetEditFlag supplies it,
            ' followed by a data comparison only on enumIncapacity. In the third, used by group
            ' nodes, ReviewSubItem is called on an open view and the slot is then forced to
            ' enumIncapacity.
            Select Case FunctionValue
                Case CMitaLioTypes.FunctionTreeNodeType.AdminRootType

                    '@@ID=224
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' The open view is cast to the concrete form type for this node. A view of
                        ' any other type stored in this slot would raise InvalidCastException. The
                        ' view's ReviewSubItem result becomes the flag directly, with no
                        ' comparison against the device data.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpAdminSetting).ReviewSubItem
                    Else
                        ' With no view open, the flag for the root node comes only from the error
                        ' list, looked up by node type.
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        ' The enumIncapacity test has an empty body, so for the root node the
                        ' value from GetEditFlag is final and no device data is compared.
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            '無し
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType

                    '@@ID=216
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' Same handling as the root node when a view is open. When none is, the
                        ' fallback below compares the general contact data instead of keeping the
                        ' error-list value as is.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpOnlineSupportSetting).ReviewSubItem
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        ' Only an enumIncapacity result leads to the comparison. Any other value
                        ' returned by GetEditFlag is kept as this slot's final flag, and this
                        ' pattern repeats in all later cases that compare data.
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objGeneral As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CGeneralContact
                            ' Reads the general contact block from DeviceData by walking the whole
                            ' property chain. Every object along the chain has to exist, or the
                            ' read throws NullReferenceException.
                            objGeneral = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact

                            ' Uses the contact type's own Equals against the DeviceDataB02 copy.
                            ' When they match, the slot stays enumIncapacity; when they don't, it
                            ' becomes enumeDifferent. The value is never set back once changed.
                            If objGeneral.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If
                            ' Clearing the local only drops this method's reference; the device
                            ' data it pointed to is not changed.
                            objGeneral = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanType

                    '@@ID=213
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' Scanner node: an open scanner form decides the flag through its own
                        ' ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpScannerSetting).ReviewSubItem
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        ' Unlike most nodes, the scan fallback compares chosen members rather than
                        ' the whole Scan object. It checks the TWAIN panel lock time-out, the mono
                        ' and JPEG compression settings, compact PDF quality and the scan-to-USB
                        ' enable flag. Nothing else inside Scan affects this node here.
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objScan As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CScan

                            objScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

                            Dim strString1 As String

                            ' String.Equals below is called on this value, so the DeviceData
                            ' time-out must not be Nothing. The DeviceDataB02 value may be
                            ' Nothing, which simply compares as unequal and yields enumeDifferent.
                            strString1 = objScan.ScanFunction.RealTwainDefault.PanelLockTimeOut

                            If strString1.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If
                            ' Releases only the local string reference before the remaining Scan
                            ' members are compared.
                            strString1 = Nothing

                            '圧縮モノクロ(MH/MR/MMR)設定
                            If objScan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) = False Then
                                ' Each comparison in this block sets the same enumeDifferent
                                ' value, so one mismatch among the checked members is enough to
                                ' flag the node.
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            '圧縮JPEG設定
                            If objScan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            'コンパクトPDF設定
                            If objScan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            ' These checks are separate If blocks rather than an ElseIf chain, so
                            ' every comparison runs even after an earlier one has set
                            ' enumeDifferent. The outcome is the same either way, because each
                            ' branch can only set that one value.
                            If objScan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            ' Drops the local reference to the Scan block once all of its checked
                            ' members have been compared.
                            objScan = Nothing
                        End If
                    End If


                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType

                    '@@ID=204
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' Fax root node: an open fax form supplies the flag through ReviewSubItem,
                        ' with no data comparison.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpFaxSetting).ReviewSubItem
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        ' The fax fallback is an ElseIf chain over the fax ID, sender, information
                        ' and circuit parameters, in that order, and it stops at the first
                        ' mismatch. That gives the same flag as checking all four, since every
                        ' branch sets enumeDifferent. MultiLinesSetting is not checked here; the
                        ' multi-line node handles it.
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objFax As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CPermanentFax
                            objFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax

                            ' Only the ID member of FaxID is compared, not the whole FaxID object.
                            If objFax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            ElseIf objFax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            ElseIf objFax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            ElseIf objFax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If
                            ' Drops the local reference to the fax block once the chain has ended.
                            objFax = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType

                    '@@ID=205
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' Multi-line fax node: an open form supplies the flag through its own
                        ' ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpMultiLineSetting).ReviewSubItem
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objMultiLine As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting

                            ' Compares only MultiLinesSetting under the fax block. A change there
                            ' is shown on this node and not on the fax root node above.
                            objMultiLine = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

                            If objMultiLine.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objMultiLine = Nothing
                        End If
                    End If


                Case CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType

                    '@@ID=2
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' For the security group node, ReviewSubItem is called on an open view for
                        ' its effect on that view; no returned value is kept.
                        CType(myAbstractMfpView(intCounter), MfpSecurityInfo).ReviewSubItem()
                    End If
                    ' Runs whether or not a view exists, so this group slot always ends as
                    ' enumIncapacity and never reflects a data comparison.
                    enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity

                Case CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType

                    '@@ID=218
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' For the power-management group node, an open view is reviewed the same
                        ' way; nothing from that call is stored.
                        CType(myAbstractMfpView(intCounter), MfpPawerManageInfo).ReviewSubItem()
                    End If
                    ' Forced to enumIncapacity in every case, like the security group node.
                    enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity


                Case CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType

                    '@@ID=219
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Sleep node: an open sleep form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpSleepSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objPower As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CPower
                            ' The sleep node compares the whole Power block in both copies, not a
                            ' single sleep member. Any difference anywhere in Power marks this
                            ' node.
                            objPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power

                            If objPower.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objPower = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType

                    '@@ID=220
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Weekly timer node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpWeeklyTimerSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objWeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
                            ' The weekly timer fallback compares the whole WeeklyTimer block under
                            ' PermanentSetting.
                            objWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer

                            If objWeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objWeeklyTimer = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType

                    '@@ID=221
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Operating-day node: the view is cast to MfpRunSetting, and its
                        ' ReviewSubItem decides the flag.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpRunSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objWorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWorkingDaySetting
                            ' Backed by WorkingDaySetting under PermanentSetting, compared as a
                            ' whole against the DeviceDataB02 copy.
                            objWorkingDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

                            If objWorkingDaySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objWorkingDaySetting = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType

                    '@@ID=40
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' For the network group node, an open view is reviewed for its own effect;
                        ' nothing is stored from it.
                        CType(myAbstractMfpView(intCounter), MfpNetworkInfo).ReviewSubItem()
                    End If
                    ' Forced to enumIncapacity whether or not a view exists, as for the other
                    ' group nodes.
                    enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity

                Case CMitaLioTypes.FunctionTreeNodeType.AdminDnsType

                    '@@ID=108
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' DNS node: an open DNS form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpDnsSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objDnsParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CDns
                            ' DNS is read from TcpipGeneral in both copies. The IPsec node further
                            ' down also reads from this TcpipGeneral block, but each node compares
                            ' only its own member.
                            objDnsParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns

                            If objDnsParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objDnsParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminRawType

                    '@@ID=151
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Raw port node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpRawSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objRawPortParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CRawPort
                            ' Compares the whole RawPort block under NetworkSetting.
                            objRawPortParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort

                            If objRawPortParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objRawPortParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType

                    '@@ID=241
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' For the IP filtering group node, an open view is reviewed for its own
                        ' effect only.
                        CType(myAbstractMfpView(intCounter), MfpIPFilteringInfo).ReviewSubItem()
                    End If
                    ' Forced to enumIncapacity in every case, like the other group nodes.
                    enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity

                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType

                    '@@ID=3
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Admission node: an open admission form supplies the flag through
                        ' ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpAdmissionSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objAdmissionParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CAdmission
                            ' Admission and Rejection under IPFiltering are compared by separate
                            ' nodes, so a change in one of them marks only that node.
                            objAdmissionParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission


                            If objAdmissionParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objAdmissionParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType

                    '@@ID=4
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Rejection node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpRejectionSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objRejectionParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CRejection
                            ' Compares only the Rejection member of IPFiltering in both copies.
                            objRejectionParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection


                            If objRejectionParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objRejectionParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType

                    '@@ID=98
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' NetWare node: an open form supplies the flag through ReviewSubItem, and
                        ' that result still feeds myModifiedNetware below.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpNetwereSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objNetwareParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CNetWare

                            ' Compares the whole NetWare block under NetworkSetting.
                            objNetwareParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare

                            If objNetwareParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objNetwareParam = Nothing
                        End If
                    End If

                    ' Copies the final NetWare result into the class field. The field is True only
                    ' for enumeDifferent, whether that came from the view or from the comparison,
                    ' and False for any other flag, so each pass through this node resets it. When
                    ' AdminNetWareType is absent from FunctionValueArray, the field keeps its
                    ' earlier value.
                    If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent Then
                        myModifiedNetware = True
                    Else
                        myModifiedNetware = False
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminIppType

                    '@@ID=109
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' IPP node: an open IPP form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpIppSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)

                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objIppParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIpp

                            ' Compares the whole Ipp block under NetworkSetting.
                            objIppParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp

                            If objIppParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objIppParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminFtpType

                    '@@ID=146
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' FTP node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpFtpSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objFtpClientParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CFtpClient

                            ' Only the FtpClient member is compared for this node.
                            objFtpClientParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient

                            If objFtpClientParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objFtpClientParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType

                    '@@ID=111
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' SNMP node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpSnmpSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objSnmpParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CSnmp
                            ' Compares the whole Snmp block under NetworkSetting.
                            objSnmpParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp

                            If objSnmpParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objSnmpParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmbType

                    '@@ID=157
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' SMB node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpSmbSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objSmbParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CWindowsNetwork

                            ' For the SMB node, the WindowsNetwork member is compared in both
                            ' copies.
                            objSmbParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork

                            If objSmbParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objSmbParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType

                    '@@ID=201

                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' AppleTalk node: an open form supplies the flag through ReviewSubItem,
                        ' and that result still feeds myModifiedAppleTalk below.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpAppleTalkSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objAppleTalk As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CAppleTalk

                            ' Compares the whole AppleTalk block under NetworkSetting.
                            objAppleTalk = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk

                            If objAppleTalk.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objAppleTalk = Nothing
                        End If
                    End If

                    ' Same rule as for NetWare: True only when the slot ended as enumeDifferent,
                    ' otherwise False. The field is left unchanged if this node type is not in the
                    ' array.
                    If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent Then
                        myModifiedAppleTalk = True
                    Else
                        myModifiedAppleTalk = False
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType

                    '@@ID=310
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Bonjour node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpBonjourSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objBonjour As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CBonjour

                            ' Compares the whole Bonjour block under NetworkSetting.
                            objBonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour

                            If objBonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objBonjour = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapType

                    '@@ID=226 
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' LDAP node: an open LDAP form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpLdapSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objLdapParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CLdap

                            ' This node looks only at DefaultServer and IsEnable. The entries of
                            ' ServerList are left to the five server nodes below.
                            objLdapParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                            'デフォルトサーバー設定
                            If objLdapParam.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) = False Then
                                ' The ElseIf means IsEnable is compared only when the default
                                ' servers are Equal. Either mismatch sets the same enumeDifferent
                                ' value.
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            ElseIf objLdapParam.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) = False Then
                                '無効/有効
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objLdapParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type

                    '@@ID=227

                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' All five LDAP server nodes cast to the same LDAP.MfpServerSetting form
                        ' type. The node type and the slot, not the form class, tell them apart.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), LDAP.MfpServerSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objLdapParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CLdap

                            objLdapParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                            ' Server 1 maps to ServerList(0), server 2 to index 1, and so on up to
                            ' server 5 at index 4. Both lists need an entry at that index for the
                            ' fallback to run. For example, with three entries only servers 1 to 3
                            ' can be compared.
                            If objLdapParam.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0)) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            End If

                            objLdapParam = Nothing
                        End If
                    End If


                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type

                    '@@ID=228
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), LDAP.MfpServerSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objLdapParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CLdap

                            objLdapParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                            ' Second server node compares index 1 of both server lists.
                            If objLdapParam.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1)) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            End If

                            objLdapParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type

                    '@@ID=229
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), LDAP.MfpServerSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objLdapParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CLdap

                            objLdapParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                            ' Third server node compares index 2 of both server lists.
                            If objLdapParam.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2)) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            End If

                            objLdapParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type

                    '@@ID=230
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), LDAP.MfpServerSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objLdapParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CLdap

                            objLdapParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                            ' Fourth server node compares index 3 of both server lists.
                            If objLdapParam.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3)) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            End If

                            objLdapParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type

                    '@@ID=231
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), LDAP.MfpServerSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objLdapParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CLdap

                            objLdapParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                            ' Fifth server node compares index 4 of both server lists.
                            If objLdapParam.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4)) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent

                            End If

                            objLdapParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType

                    '@@ID=45
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' SMTP node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpEmailSmtpSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then

                            Dim objMailSendParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CMailSend

                            ' Backed by the MailSend block, compared as a whole.
                            objMailSendParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend

                            If objMailSendParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objMailSendParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType

                    '@@ID=20
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' POP node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpEmailPopSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objMailReceiveParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CMailReceive
                            ' Backed by the MailReceive block, compared as a whole.
                            objMailReceiveParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive

                            If objMailReceiveParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objMailReceiveParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType

                    '@@ID=114
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' TCP socket node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpTcpSocketSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objTcpSocketParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CTcpSocket
                            ' Compares the whole TcpSocket block under NetworkSetting.
                            objTcpSocketParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket

                            If objTcpSocketParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objTcpSocketParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType

                    '@@ID=232
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Time compensation node: an open form supplies the flag through
                        ' ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpTimeCompensationSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objNtpParam As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CNtp
                            ' Time compensation is backed by the Ntp block under NetworkSetting.
                            objNtpParam = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp

                            If objNtpParam.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objNtpParam = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    '@@ID=398
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Reference group node: an open form supplies the flag through
                        ' ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpReferGroupSetting).ReviewSubItem()

                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objReferLicenceGroupList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList

                            ' This node reads from PermanentSetting.ReferLicenceSetting, not from
                            ' NetworkSetting like its neighbours.
                            objReferLicenceGroupList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList

                            If objReferLicenceGroupList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objReferLicenceGroupList = Nothing
                        End If
                    End If
                Case CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    '@@ID=399
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' ReviewSubItem is called without parentheses here; VB treats it the same
                        ' as the other calls.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpSmimeSetting).ReviewSubItem
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            '@@ID=399
                            Dim objSmimeSetting As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CSmimeSetting

                            ' Compares the Smime block under NetworkSetting in both copies.
                            objSmimeSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime

                            If objSmimeSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If
                            objSmimeSetting = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    '@@ID=425
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' The view's result is stored, but the assignment after the If runs in
                        ' both branches.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpIpV6AddressInfo).ReviewSubItem
                    End If
                    ' Replaces whatever ReviewSubItem returned, so this slot always ends as
                    ' enumIncapacity, like the group nodes.
                    enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity

                Case CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    '@@ID=416
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' The view is cast to MfpMailReseiveSmtpSetting, and its ReviewSubItem
                        ' decides the flag.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpMailReseiveSmtpSetting).ReviewSubItem()

                    Else
                        ' No data comparison for this node: GetEditFlag's value is final, even
                        ' when it is enumIncapacity.
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    '@@ID=466
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' IPsec node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpIpSecSetting).ReviewSubItem
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objIpSec As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CIpsec
                            ' IPsec is read from TcpipGeneral, the same parent as DNS above.
                            objIpSec = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                            If objIpSec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If
                            objIpSec = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    '@@ID=485
                    If myAbstractMfpView(intCounter) Is Nothing = False Then
                        ' WebDAV server node: an open form supplies the flag through
                        ' ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpWebDavServerSetting).ReviewSubItem
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objWebDavServerSetting As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
                            ' This WebDAV server block lives under NetworkSetting.Http and is
                            ' separate from the WebDav member compared by the next node.
                            objWebDavServerSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting
                            If objWebDavServerSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If
                            objWebDavServerSetting = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    '@@ID=364
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' WebDAV node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpWebDavSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then


                            Dim objWebDavSetting As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CWebDavSetting
                            ' Compares NetworkSetting.WebDav, not the Http WebDavServerSetting
                            ' compared just above.
                            objWebDavSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav

                            If objWebDavSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objWebDavSetting = Nothing
                        End If
                    End If
                Case CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    '@@ID=474
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Web service node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpWebServiceSetting).ReviewSubItem()
                    Else
                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objWebService As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CWebService
                            ' Reads the inner WebService member of the WebService container.
                            ' PrintService and ScanService in the same container are compared by
                            ' their own nodes.
                            objWebService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService
                            If objWebService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If
                            objWebService = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    '@@ID=364
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Print service node: an open form supplies the flag through
                        ' ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpPrintServiceSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objPrintService As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CPrintService
                            ' Compares only PrintService within the WebService container.
                            objPrintService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService

                            If objPrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objPrintService = Nothing
                        End If
                    End If

                Case CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    '@@ID=364
                    If myAbstractMfpView(intCounter) Is Nothing = False Then

                        ' Scan service node: an open form supplies the flag through ReviewSubItem.
                        enmEditFlag(intCounter) = CType(myAbstractMfpView(intCounter), MfpScanServiceSetting).ReviewSubItem()

                    Else

                        enmEditFlag(intCounter) = myAdminErrorList.GetEditFlag(FunctionValue)
                        If enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumIncapacity Then
                            Dim objScanService As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CScanService
                            ' Compares only ScanService within the WebService container. This is
                            ' the last handled node type; any other type keeps the enumNULL set at
                            ' the start of the pass.
                            objScanService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService

                            If objScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) = False Then
                                enmEditFlag(intCounter) = CEnumDefine.EEditFlag.enumeDifferent
                            End If

                            objScanService = Nothing
                        End If
                    End If

            End Select

        Next

    End Sub

End Class

#End Region

End Namespace
