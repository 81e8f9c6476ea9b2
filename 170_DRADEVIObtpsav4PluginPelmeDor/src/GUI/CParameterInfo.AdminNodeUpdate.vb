' Works out an edit flag for every administrator-setting node in the function tree and writes one
' CEnumDefine.EEditFlag per slot into the caller's array. UpdateAdminNode walks
' FunctionValueArray, which gives the node type of each slot, together with myAbstractMfpView,
' which may hold an open view for that same slot. When a view exists, the flag comes from that
' view's ReviewSubItem. Otherwise myAdminErrorList.GetEditFlag gives a first answer. In most cases
' a DELETE answer is raised to ADD when a section of objDevice.DeviceData differs from the same
' section of objDevice.DeviceDataB02. The NetWare and AppleTalk cases also store their outcome in
' the class fields myModifiedNetware and myModifiedAppleTalk.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild
Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' Fills enmEditFlag slot by slot, using the same index for FunctionValueArray and
        ''' myAbstractMfpView, so all three must line up and enmEditFlag needs at least
        ''' UBound(FunctionValueArray)+1 elements. The array is passed ByVal, but an array is a
        ''' reference type, so every element written here is seen by the caller. objDevice is read
        ''' only on the fallback path, where a node has no view and GetEditFlag returns DELETE. On
        ''' that path both DeviceData and DeviceDataB02 must be filled down to the compared section.
        ''' Nothing in objDevice is changed here.
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DataObjectV62.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DataObjectV62.CDevice)
            ' UBound gives the last valid index, so an array of length 0 gives -1 and the loop
            ' body never runs. Each slot is handled on its own; no case reads the flag of another
            ' slot.
            For index As Integer = 0 To UBound(FunctionValueArray)
                ' Every slot is reset first. A slot whose node type matches none of the Case
                ' labels below therefore ends as NONE, not as a value left in the array by an
                ' earlier call or by the caller.
                enmEditFlag(index) = CEnumDefine.EEditFlag.NONE
                ' The node type decides two things: which concrete view class the slot's view is
                ' cast to, and which section of the device data is compared when no view is open.
                ' Most cases follow one pattern (view result, else error-list flag refined by
                ' comparison). The root and info nodes instead force DELETE.
                Select Case FunctionValueArray(index)
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminRootType     '管理者設定ルートノード
                        ' A non-Nothing view means the node's page has been built. Its
                        ' ReviewSubItem result is taken as the flag as is, and no data comparison
                        ' is done. The CType cast assumes the view stored for this node type is of
                        ' the named class, so a view of another class would make the cast throw.
                        If myAbstractMfpView(index) IsNot Nothing Then
                            '管理者設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAdminSetting).ReviewSubItem()
                        Else
                            ' For the administrator root there is no fallback comparison. The If
                            ' that follows has no body, so the value from GetEditFlag is kept
                            ' whatever it is, DELETE included.
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                            End If
                        End If

                    ' The online-support node compares the whole GeneralContact object from the
                    ' general detail info. It relies on that class's Equals to decide whether
                    ' anything in the contact data differs.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminOnLineSupportType   'オンラインサポート設定ノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'オンラインサポート設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpOnlineSupportSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            ' This guard shows the pattern used by most cases. Only a DELETE
                            ' answer from the error list is looked at again. Any other answer
                            ' (NONE, ADD or another value) is kept without comparing data.
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objGeneralContact As DataObjectV62.Device.AdminSetting.DetailInfo.CGeneralContact
                                ' The section is read from DeviceData and then compared with the
                                ' matching path in DeviceDataB02. Equals is called on the
                                ' DeviceData side, so that side's object must exist.
                                objGeneralContact = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact

                                '取得データとマージ用のデータとの比較
                                If objGeneralContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) = False Then
                                    ' Example: GetEditFlag returns DELETE, but the contact held in
                                    ' DeviceData differs from the one in DeviceDataB02, so Equals
                                    ' returns False and the slot ends as ADD. If the two match,
                                    ' the slot stays DELETE.
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                ' Assigning Nothing only clears this local reference. The
                                ' GeneralContact object stays reachable from objDevice and is not
                                ' changed.
                                objGeneralContact = Nothing
                            End If
                        End If

                    ' The scan node checks five separate values, not the whole Scan object: the
                    ' TWAIN panel-lock timeout, CompressMono, CompressJpeg, CompactPdfQuality and
                    ' ScanToUsb.IsEnable. Each check can only set ADD and none can reset it. So if
                    ' any one of the five differs the slot ends as ADD, and if all five match it
                    ' stays DELETE.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminScanType        'スキャン設定選択ノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'スキャン設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpScannerSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                ' objScan holds the DeviceData side for the five checks. The
                                ' DeviceDataB02 side is read through the full property path each
                                ' time rather than through a second local.
                                Dim objScan As DataObjectV62.Device.AdminSetting.Permanent.CScan
                                objScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

                                '取得データとマージ用のデータとの比較
                                Dim strPanelLockTimeOut As String = objScan.ScanFunction.RealTwainDefault.PanelLockTimeOut
                                ' PanelLockTimeOut is a String, and String.Equals compares
                                ' ordinally and is case-sensitive. For example, "60" against "060"
                                ' counts as a difference and gives ADD, even if both mean the same
                                ' timeout.
                                If strPanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                                ' Clearing the local string has no effect on the stored setting.
                                ' It only drops this reference before the next comparisons.
                                strPanelLockTimeOut = Nothing

                                ' CompressMono is compared through its own Equals override or,
                                ' failing that, Object.Equals. If only the mono compression
                                ' differs, this line alone turns DELETE into ADD.
                                If objScan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                ' The JPEG compression value is compared in the same way. A
                                ' mismatch here gives ADD even when the earlier checks all
                                ' matched.
                                If objScan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                ' The compact PDF quality setting is the fourth independent check.
                                ' Its result is joined to the others as a logical OR on ADD.
                                If objScan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                ' Only the IsEnable member of ScanToUsb is compared, not the whole
                                ' ScanToUsb object. Other ScanToUsb members do not affect the flag
                                ' here.
                                If objScan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                ' Clears only the local reference to the DeviceData scan section.
                                ' Nothing on objDevice changes.
                                objScan = Nothing
                            End If
                        End If

                    ' Unlike the other cases, the box node has no DELETE guard around its
                    ' comparisons. The three USB-list checks run whatever GetEditFlag returned.
                    ' Example: GetEditFlag returns NONE and UsbPrint differs, so the slot becomes
                    ' ADD. If all three match, NONE is kept.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminBoxSettingType  'ボックス設定選択ノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'ボックス設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpBoxSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            ' objUsbList points at the Box.UsbList of DeviceData. ScanToUsb,
                            ' UsbPrint and UsbToBox are each compared against the same members
                            ' under DeviceDataB02's Box.UsbList.
                            Dim objUsbList As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CUsbList
                            objUsbList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box.UsbList
                            ' The box's ScanToUsb value is separate from the Scan section's
                            ' ScanToUsb.IsEnable checked in the scan case. Each node compares only
                            ' its own path.
                            If objUsbList.ScanToUsb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.ScanToUsb) = False Then
                                enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                            End If

                            ' The UsbPrint member is the second check. Any single mismatch among
                            ' the three is enough for ADD.
                            If objUsbList.UsbPrint.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbPrint) = False Then
                                enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                            End If

                            ' The UsbToBox member is the last check. No later line can turn ADD
                            ' back into another value.
                            If objUsbList.UsbToBox.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbToBox) = False Then
                                enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                            End If
                            ' Drops the local reference only. It is placed after all three checks
                            ' because each one reads through objUsbList.
                            objUsbList = Nothing
                        End If

                    ' The FAX root compares four parts of the permanent FAX settings in an
                    ' If/ElseIf chain: FaxID.ID, FaxSender, Information and CircuitParameter. The
                    ' chain stops at the first difference. Because every branch writes ADD, the
                    ' result is the same as four separate checks, but later parts are not compared
                    ' once one differs.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminFaxRootType     'FAX設定選択ノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'FAX選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpFaxSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objFax As DataObjectV62.Device.AdminSetting.Permanent.CPermanentFax
                                ' objFax is the DeviceData side. Each branch of the chain reads
                                ' the DeviceDataB02 side through the full path to the same member.
                                objFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax

                                '取得データとマージ用のデータとの比較
                                If objFax.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) = False Then
                                    ' The FAX ID is compared through its ID member only. Other
                                    ' members of FaxID are not part of this check.
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                ElseIf objFax.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) = False Then
                                    ' The whole FaxSender object is compared here. This object
                                    ' also holds Default2 to Default4, which the extra-line cases
                                    ' below compare on their own.
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    ' 20051206
                                ElseIf objFax.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) = False Then
                                    ' The Information block is checked only when FaxID.ID and
                                    ' FaxSender both matched.
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    ' add start BB_052 20130107
                                ElseIf objFax.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) = False Then
                                    ' The circuit parameters are the last link. If all four parts
                                    ' match, the slot stays DELETE.
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    ' add end BB_052 20130107
                                End If

                                ' Only the local reference is cleared. The FAX settings on
                                ' objDevice are not changed.
                                objFax = Nothing
                            End If
                        End If

                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type    'FAX2回線目選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'FAX2回線目選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Fax.MfpMultiLineSetting2).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE
                            ' When the second line's sender is enabled, the normal pattern
                            ' applies: the error-list flag, then the comparison if that flag is
                            ' DELETE.
                            If IsFax2SenderEnable(objDevice) = True Then
                                enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                                If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                    Dim objFaxSender As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CFaxSender
                                    objFaxSender = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender

                                    '取得データとマージ用のデータとの比較
                                    If objFaxSender.Default2.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2) = False Then
                                        ' A Default2 mismatch raises DELETE to ADD. Changes to
                                        ' other FaxSender members do not affect this slot, though
                                        ' they do affect the FAX root slot.
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If

                                    ' Clears the local reference. The FaxSender object on
                                    ' objDevice stays as it was.
                                    objFaxSender = Nothing
                                End If
                            End If
                        End If

                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type   'FAX3回線目選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'FAX3回線目選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Fax.MfpMultiLineSetting3).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE
                            ' When IsFax3SenderEnable is False, the DELETE set just above stays as
                            ' the final flag.
                            If IsFax3SenderEnable(objDevice) = True Then
                                enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                                If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                    Dim objFaxSender As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CFaxSender
                                    objFaxSender = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender

                                    '取得データとマージ用のデータとの比較
                                    If objFaxSender.Default3.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3) = False Then
                                        ' A Default3 mismatch between DeviceData and DeviceDataB02
                                        ' gives ADD for the third-line slot only.
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If

                                    objFaxSender = Nothing
                                End If
                            End If
                        End If

                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type   'FAX4回線目選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'FAX4回線目選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Fax.MfpMultiLineSetting4).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE
                            ' The fourth line is compared only when IsFax4SenderEnable reports it
                            ' enabled. Otherwise the flag stays DELETE.
                            If IsFax4SenderEnable(objDevice) = True Then
                                enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                                If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                    Dim objFaxSender As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CFaxSender
                                    objFaxSender = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender

                                    '取得データとマージ用のデータとの比較
                                    If objFaxSender.Default4.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4) = False Then
                                        ' A Default4 mismatch gives ADD for this slot. If the
                                        ' values match, it stays at the DELETE returned by
                                        ' GetEditFlag.
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If

                                    objFaxSender = Nothing
                                End If
                            End If
                        End If

                    ' The security root carries no settings of its own. When a view exists,
                    ' ReviewSubItem is called only for what it does to the view, and its return
                    ' value is thrown away. The slot is then always DELETE, with or without a
                    ' view.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminSecurityRootType    'セキュリティルートノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            CType(myAbstractMfpView(index), AdminSetting.MfpSecurityInfo).ReviewSubItem() 'セキュリティ表示
                        End If
                        ' This DELETE is unconditional. Neither the error list nor the device data
                        ' is consulted for this node type.
                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE

                    ' The power-management root is handled like the security root. The view is
                    ' refreshed if present, and the flag is always DELETE.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminPowerManageRootType 'パワーマネージメントルートノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            CType(myAbstractMfpView(index), AdminSetting.MfpPawerManageInfo).ReviewSubItem() 'パワーマネージメント表示
                        End If
                        ' This is set after the If, so it holds whether or not a view exists.
                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE

                    ' The sleep node compares the whole Power section of the permanent settings.
                    ' Any difference that Power's Equals detects gives ADD.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminSleepSettingType    'スリープ設定選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'スリープ設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.PowerManage.MfpSleepSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objPower As DataObjectV62.Device.AdminSetting.Permanent.CPower
                                objPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power

                                '取得データとマージ用のデータとの比較
                                If objPower.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objPower = Nothing
                            End If
                        End If

                    ' The weekly-timer node compares the whole WeeklyTimer section through its
                    ' Equals, following the standard view, error-list and comparison pattern.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminWeeklySettingType   'ウィークリータイマー選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'ウィークリータイマー選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.PowerManage.MfpWeeklyTimerSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objWeeklyTimer As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
                                objWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer

                                '取得データとマージ用のデータとの比較
                                If objWeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objWeeklyTimer = Nothing
                            End If
                        End If

                    ' The operating-day node compares WorkingDaySetting as a whole. The local's
                    ' spelling objWorkinDaySetting is used as it stands.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminOperatingDaySettingType 'オペレーティングデイ選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'オペレーティングデイ選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.PowerManage.MfpRunSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objWorkinDaySetting As DataObjectV62.Device.AdminSetting.Permanent.CWorkingDaySetting
                                objWorkinDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

                                '取得データとマージ用のデータとの比較
                                If objWorkinDaySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objWorkinDaySetting = Nothing
                            End If
                        End If

                    ' The network root, like the other root nodes, refreshes its view when
                    ' present. It is always DELETE.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminNetworkRootType 'ネットワークルートノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            CType(myAbstractMfpView(index), AdminSetting.MfpNetworkInfo).ReviewSubItem() 'ネットワーク表示
                        End If
                        ' This case has no blank line after it, but the Select still ends here. VB
                        ' Case blocks never fall through into the next Case.
                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE
                    ' The DNS node compares the Dns object under NetworkSetting.TcpipGeneral, not
                    ' a direct child of NetworkSetting.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminDnsType         'ネットワーク-DNS設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'DNS設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpDnsSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objDns As DataObjectV62.Device.AdminSetting.Network.Parameter.CDns
                                objDns = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns

                                '取得データとマージ用のデータとの比較
                                If objDns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objDns = Nothing
                            End If
                        End If

                    ' The RAW-port node compares NetworkSetting.RawPort as a whole.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminRawType        'ネットワーク-RAWポート設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'RAW設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpRawSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objRaw As DataObjectV62.Device.AdminSetting.Network.CRawPort
                                objRaw = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort

                                '取得データとマージ用のデータとの比較
                                If objRaw.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objRaw = Nothing
                            End If
                        End If

                    ' The IPv4 filtering root refreshes its view if present and is always DELETE.
                    ' The admission and rejection lists under it have their own nodes below.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpFilterRootType 'IPフィルタリングルートノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            CType(myAbstractMfpView(index), AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem() 'IPフィルタリング表示
                        End If
                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE

                    ' The IPv4 admission list is compared as a whole through CAdmission's Equals.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType   'IPフィルタリング-IPv4アドレス許可/拒否設定-IPv4アドレスの許可設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'アドミッション選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.IPFiltering.MfpAdmissionSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objAdmission As DataObjectV62.Device.AdminSetting.Network.Parameter.CAdmission
                                objAdmission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission

                                '取得データとマージ用のデータとの比較
                                If objAdmission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objAdmission = Nothing
                            End If

                        End If

                    ' The IPv4 rejection list is compared the same way. The local is named
                    ' objRermission but holds the Rejection object.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpFilterRejectionType     'IPフィルタリング-IPv4アドレス許可/拒否設定-IPv4アドレスの拒否設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'レジェクション選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.IPFiltering.MfpRejectionSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objRermission As DataObjectV62.Device.AdminSetting.Network.Parameter.CRejection
                                objRermission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection

                                '取得データとマージ用のデータとの比較
                                If objRermission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objRermission = Nothing
                            End If
                        End If

                    ' The IPv6 filtering root behaves like the IPv4 one: the view is refreshed if
                    ' present, and the flag is always DELETE.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpv6FilterRootType 'IPv6フィルタリングルートノード
                        If myAbstractMfpView(index) IsNot Nothing Then
                            CType(myAbstractMfpView(index), AdminSetting.Network.MfpIPv6FilteringInfo).ReviewSubItem() 'IPv6フィルタリング表示
                        End If
                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE

                    ' The IPv6 admission node compares IPFiltering.IPv6Admission, which is
                    ' separate from the IPv4 Admission checked above.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType   'IPフィルタリング-IPv6アドレス許可/拒否設定-IPv6アドレスの許可設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'アドミッション選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.IPFiltering.MfpIPv6AdmissionSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objIPv6Admission As DataObjectV62.Device.AdminSetting.Network.Parameter.CIPv6Admission
                                objIPv6Admission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission

                                '取得データとマージ用のデータとの比較
                                If objIPv6Admission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objIPv6Admission = Nothing
                            End If

                        End If

                    ' The IPv6 rejection node compares IPFiltering.IPv6Rejection. The local
                    ' objIPv6Rermission holds that object.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType     'IPフィルタリング-IPv6アドレス許可/拒否設定-IPv6アドレスの拒否設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'レジェクション選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.IPFiltering.MfpIPv6RejectionSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objIPv6Rermission As DataObjectV62.Device.AdminSetting.Network.Parameter.CIPv6Rejection
                                objIPv6Rermission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection

                                '取得データとマージ用のデータとの比較
                                If objIPv6Rermission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objIPv6Rermission = Nothing
                            End If
                        End If

                    ' The NetWare node uses the standard pattern. Its final flag is then also
                    ' copied into myModifiedNetware.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminNetWareType    'NETWareプロトコル設定選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'プロトコル設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpNetwereSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objNetWare As DataObjectV62.Device.AdminSetting.Network.CNetWare
                                objNetWare = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare

                                '取得データとマージ用のデータとの比較
                                If objNetWare.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objNetWare = Nothing
                            End If
                        End If
                        ' This runs after both the view path and the comparison path, so
                        ' myModifiedNetware is True exactly when this slot ends as ADD. Every
                        ' other outcome, DELETE included, sets False. If several slots hold this
                        ' node type, the last one wins. If none does, this call leaves the field
                        ' unchanged.
                        If enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD Then   'No.72 Netware設定が1つでも編集対象項目が存在する場合
                            myModifiedNetware = True
                        Else
                            myModifiedNetware = False
                        End If

                    ' The IPP node compares NetworkSetting.Ipp as a whole.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIppType        'ネットワーク-IPP-印刷設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'IPP設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpIppSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objIpp As DataObjectV62.Device.AdminSetting.Network.CIpp
                                objIpp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp

                                '取得データとマージ用のデータとの比較
                                If objIpp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objIpp = Nothing
                            End If
                        End If

                    ' The FTP node compares the FtpClient section. Any difference that
                    ' CFtpClient's Equals reports gives ADD.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminFtpType        'ネットワーク-FTP-FTP共通設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'FTP設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpFtpSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objFtp As DataObjectV62.Device.AdminSetting.Network.CFtpClient
                                objFtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient

                                '取得データとマージ用のデータとの比較
                                If objFtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objFtp = Nothing
                            End If
                        End If

                    ' The SNMP node compares NetworkSetting.Snmp as a whole.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminSnmpType        'ネットワーク-SNMP設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'SNMP設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpSnmpSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objSnmp As DataObjectV62.Device.AdminSetting.Network.CSnmp
                                objSnmp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp

                                '取得データとマージ用のデータとの比較
                                If objSnmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objSnmp = Nothing
                            End If
                        End If

                    ' The SMB node compares the WindowsNetwork section of the network settings.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminSmbType        'ネットワーク-SMB-クライアントSMB設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'SMB設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpSmbSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objSmb As DataObjectV62.Device.AdminSetting.Network.CWindowsNetwork
                                objSmb = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork

                                '取得データとマージ用のデータとの比較
                                If objSmb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objSmb = Nothing
                            End If
                        End If

                    ' The AppleTalk node uses the standard pattern. Like NetWare, it then stores
                    ' its outcome in a class field.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminAppleTalkType  'AppleTalk選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'AppleTalk設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpAppleTalkSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objAppleTalk As DataObjectV62.Device.AdminSetting.Network.CAppleTalk
                                objAppleTalk = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk

                                '取得データとマージ用のデータとの比較
                                If objAppleTalk.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objAppleTalk = Nothing
                            End If
                        End If

                        ' myModifiedAppleTalk is True only if this slot ends as ADD, whether that
                        ' came from the view or from the comparison. It is False for any other
                        ' flag. The last AppleTalk slot processed decides the value.
                        If enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD Then
                            myModifiedAppleTalk = True
                        Else
                            myModifiedAppleTalk = False
                        End If

                    ' The Bonjour node compares NetworkSetting.Bonjour as a whole.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminBonjourType    'Bonjour選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'Bonjour選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpBonjourSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objBonjour As DataObjectV62.Device.AdminSetting.Network.CBonjour
                                objBonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour

                                '取得データとマージ用のデータとの比較
                                If objBonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objBonjour = Nothing
                            End If
                        End If


                        'ネットワーク-LDAP-LDAP設定
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminLdapType    'ネットワーク-LDAP
                        ' The LDAP node compares only DefaultServer and IsEnable, in an ElseIf
                        ' chain. The ServerList entries are not checked here; each one is checked
                        ' by its own server node below.
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'LDAP選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpLdapSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objLdap As DataObjectV62.Device.AdminSetting.Network.CLdap
                                objLdap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                                '取得データとマージ用のデータとの比較
                                If objLdap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) = False Then
                                    ' A DefaultServer mismatch gives ADD and skips the IsEnable
                                    ' check, because the branch result would be the same.
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                ElseIf objLdap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objLdap = Nothing
                            End If
                        End If

                    ' The five LDAP server nodes all cast their view to the same MfpServerSetting
                    ' class. They differ only in the ServerList index they compare: server N uses
                    ' Item(N-1). For server 1 that is Item(0).
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer1Type   'ネットワーク-LDAP-LDAPサーバー1
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'LDAP-LDAPサーバー1選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objLdap1 As DataObjectV62.Device.AdminSetting.Network.CLdap
                                objLdap1 = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                                '取得データとマージ用のデータとの比較
                                If objLdap1.ServerList.Item(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Item(0)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objLdap1 = Nothing
                            End If
                        End If

                    ' Server 2 compares ServerList.Item(1), under the same rules as server 1.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer2Type   'ネットワーク-LDAP-LDAPサーバー2
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'LDAP-LDAPサーバー2選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objLdap2 As DataObjectV62.Device.AdminSetting.Network.CLdap
                                objLdap2 = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                                '取得データとマージ用のデータとの比較
                                If objLdap2.ServerList.Item(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Item(1)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objLdap2 = Nothing
                            End If
                        End If

                    ' Server 3 compares ServerList.Item(2). The view class is again
                    ' MfpServerSetting.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer3Type   'ネットワーク-LDAP-LDAPサーバー3
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'LDAP-LDAPサーバー3選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objLdap3 As DataObjectV62.Device.AdminSetting.Network.CLdap
                                objLdap3 = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                                '取得データとマージ用のデータとの比較
                                If objLdap3.ServerList.Item(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Item(2)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objLdap3 = Nothing
                            End If
                        End If

                    ' Server 4 compares ServerList.Item(3).
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer4Type   'ネットワーク-LDAP-LDAPサーバー4
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'LDAP-LDAPサーバー4選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objLdap4 As DataObjectV62.Device.AdminSetting.Network.CLdap
                                objLdap4 = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                                '取得データとマージ用のデータとの比較
                                If objLdap4.ServerList.Item(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Item(3)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objLdap4 = Nothing
                            End If
                        End If

                    ' Server 5 compares ServerList.Item(4), the last server entry any node here
                    ' checks.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer5Type   'ネットワーク-LDAP-LDAPサーバー5
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'LDAP-LDAPサーバー5選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objLdap5 As DataObjectV62.Device.AdminSetting.Network.CLdap
                                objLdap5 = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

                                '取得データとマージ用のデータとの比較
                                If objLdap5.ServerList.Item(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Item(4)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objLdap5 = Nothing
                            End If
                        End If

                    ' The SMTP node for the E-Mail task compares NetworkSetting.MailSend as a
                    ' whole.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminEMailSmtpType  'E-Mailタスク-SMTP設定選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'SMTP設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpEmailSmtpSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objEmailSmtp As DataObjectV62.Device.AdminSetting.Network.CMailSend
                                objEmailSmtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend

                                '取得データとマージ用のデータとの比較
                                If objEmailSmtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objEmailSmtp = Nothing
                            End If
                        End If

                    ' The POP receive node compares NetworkSetting.MailReceive as a whole.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminEMailPopType  'E-Mailタスク-POP(RX)設定選択時
                        If myAbstractMfpView(index) IsNot Nothing Then
                            'POP(RX)設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpEmailPopSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objPop As DataObjectV62.Device.AdminSetting.Network.CMailReceive
                                objPop = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive

                                '取得データとマージ用のデータとの比較
                                If objPop.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objPop = Nothing
                            End If
                        End If

                    ' The IPsec node compares TcpipGeneral.Ipsec. Unlike most cases it does not
                    ' clear its local afterwards, which has no effect on the result.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpSecSettingType 'IPSec 
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpIpSecSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objIpsec As DataObjectV62.Device.AdminSetting.Network.Parameter.CIpsec

                                objIpsec = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec

                                If objIpsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The TCP socket node compares NetworkSetting.TcpSocket through its Equals.
                    ' The view's ReviewSubItem result is used when a view is open.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminTcpSocketType   'ネットワーク-TCPソケット設定出力
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpTcpSocketSetting).ReviewSubItem() 'TCPソケット設定表示
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))


                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then


                                Dim objTcpSocket As DataObjectV62.Device.AdminSetting.Network.CTcpSocket
                                objTcpSocket = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket

                                '取得データとマージ用のデータとの比較
                                If objTcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objTcpSocket = Nothing
                            End If
                        End If

                    ' The time-correction node compares the Ntp section, held in a local named
                    ' objHttp. It is an ordinary single-object comparison.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminTimeCompensationType    '管理者-本体設定-時刻補正値設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            '時刻補正設定選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpTimeCompensationSetting).ReviewSubItem()
                        Else
                            '(1)読み込んでいる場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objHttp As DataObjectV62.Device.AdminSetting.Network.CNtp
                                objHttp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp

                                '取得データとマージ用のデータとの比較
                                If objHttp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objHttp = Nothing
                            End If
                        End If

                    ' The reference-permission group node compares the whole ReferLicenceGroupList
                    ' under PermanentSetting.ReferLicenceSetting.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType   'セキュリティー・参照許可グループ設定出力
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpReferGroupSetting).ReviewSubItem() '参照許可グループ設定表示
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objReferGroup As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList
                                objReferGroup = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList

                                '取得データとマージ用のデータとの比較
                                If objReferGroup.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If

                                objReferGroup = Nothing
                            End If
                        End If

                    ' The S/MIME node compares NetworkSetting.Smime through CSmimeSetting's
                    ' Equals.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminSmimeSettingType 'S/MIME設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpSmimeSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objSmime As DataObjectV62.Device.AdminSetting.Network.CSmimeSetting

                                objSmime = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime

                                '取得データとマージ用のデータとの比較
                                If objSmime.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                        ' add start  20121220
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                        ' The result of ReviewSubItem is stored here but replaced on the next
                        ' line. For this node type the final flag is therefore DELETE whether or
                        ' not a view is open, and the view call matters only for its own effects.
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpIpV6AddressInfo).ReviewSubItem()
                        End If
                        enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE

                    ' This SMTP setting node has no data comparison. Without a view, GetEditFlag's
                    ' answer is final, DELETE included.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            '(1)選択時
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpMailReseiveSmtpSetting).ReviewSubItem() 'E-Mail/SMTP設定を読み込んでいる場合
                        Else
                            '(2)以外の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                        End If
                        ' add end 20121220

                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                        ' The WebDAV server node compares WebDavServerSetting, which sits under
                        ' NetworkSetting.Http, not under WebDav.
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpWebDavServerSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objWebDavServerSetting As DataObjectV62.Device.AdminSetting.Network.Parameter.CWebDavServerSetting

                                objWebDavServerSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting

                                '取得データとマージ用のデータとの比較
                                If objWebDavServerSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The WebDAV client node compares NetworkSetting.WebDav as a whole. It is
                    ' separate from the server setting above.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminWebDavSettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpWebDavSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objWebDavSetting As DataObjectV62.Device.AdminSetting.Network.CWebDavSetting

                                objWebDavSetting = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav

                                '取得データとマージ用のデータとの比較
                                If objWebDavSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The web-service node compares the inner WebService object of
                    ' NetworkSetting.WebService. Its sibling objects PrintService, ScanService,
                    ' DistributedScanSetting and DpwsExtensionSetting are compared by their own
                    ' nodes.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpWebServiceSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objWebService As DataObjectV62.Device.AdminSetting.Network.Parameter.CWebService

                                objWebService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService

                                '取得データとマージ用のデータとの比較
                                If objWebService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The print-service node compares WebService.PrintService only.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpPrintServiceSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objPrintService As DataObjectV62.Device.AdminSetting.Network.Parameter.CPrintService

                                objPrintService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService

                                '取得データとマージ用のデータとの比較
                                If objPrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The scan-service node compares WebService.ScanService only.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpScanServiceSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objScanService As DataObjectV62.Device.AdminSetting.Network.Parameter.CScanService

                                objScanService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService

                                '取得データとマージ用のデータとの比較
                                If objScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The distributed-scan node compares WebService.DistributedScanSetting only.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminDistributedScanSettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpDistributedScanSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objDistributedScan As DataObjectV62.Device.AdminSetting.Network.Parameter.CDistributedScanSetting

                                objDistributedScan = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting

                                '取得データとマージ用のデータとの比較
                                If objDistributedScan.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The DPWS extension node compares the whole DpwsExtensionSetting object
                    ' through its Equals.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminDpwsExtensionType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpDpwsExtensionSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objDpwsExtension As DataObjectV62.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting

                                objDpwsExtension = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting

                                '取得データとマージ用のデータとの比較
                                If objDpwsExtension.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If
                    ' The three proxy nodes all cast to MfpProxySetting and read the same
                    ' DpwsExtensionSetting. Proxy N compares ProxySettingList(N-1), so this one
                    ' compares entry 0. Both lists must have that entry when the comparison runs.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminProxySetting1
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objDpwsExtension As DataObjectV62.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting

                                objDpwsExtension = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting

                                '取得データとマージ用のデータとの比較
                                If objDpwsExtension.ProxySettingList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(0)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' Proxy 2 compares ProxySettingList(1) of DeviceData and DeviceDataB02.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminProxySetting2
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objDpwsExtension As DataObjectV62.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting

                                objDpwsExtension = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting

                                '取得データとマージ用のデータとの比較
                                If objDpwsExtension.ProxySettingList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(1)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' Proxy 3 compares ProxySettingList(2), the highest proxy index checked here.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminProxySetting3
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.Proxy.MfpProxySetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objDpwsExtension As DataObjectV62.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting

                                objDpwsExtension = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting

                                '取得データとマージ用のデータとの比較
                                If objDpwsExtension.ProxySettingList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(2)) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The single-sign-on node compares NetworkSetting.SingleSignOnService as a
                    ' whole.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminSingleSignOnType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpSingleSignOnSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objSingleSignOnService As DataObjectV62.Device.AdminSetting.Network.CSingleSignOnService

                                objSingleSignOnService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.SingleSignOnService

                                '取得データとマージ用のデータとの比較
                                If objSingleSignOnService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The panel root refreshes its view if present and is always DELETE, like the
                    ' other info-only roots.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminPanelSettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            CType(myAbstractMfpView(index), AdminSetting.MfpPanelInfo).ReviewSubItem()
                        End If
                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.DELETE
                    ' The application-key node compares Panel.ApplicationKey. Unlike most cases it
                    ' keeps no comment marker, but it follows the same view, error-list and
                    ' comparison pattern.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminAppKeySettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppKeySetting).ReviewSubItem()
                        Else
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objAppKeySetting As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CApplicationKey

                                objAppKeySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

                                '取得データとマージ用のデータとの比較
                                If objAppKeySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If
                    ' The soft-key node compares the first five entries of SoftkeyList, field by
                    ' field, instead of calling Equals on the whole list.
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminSoftKeySettingType
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpSoftKeySetting).ReviewSubItem()
                        Else
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objSOftKey As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting

                                objSOftKey = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting

                                '取得データとマージ用のデータとの比較
                                For j As Integer = 0 To 4
                                    ' For each entry, Key, ApplicationId and Index are checked
                                    ' separately. Example: entry 2 has the same Key and Index but
                                    ' a different ApplicationId, so the slot becomes ADD. Later
                                    ' entries can't undo that.
                                    If objSOftKey.SoftkeyList(j).Key.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(j).Key) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If

                                    If objSOftKey.SoftkeyList(j).ApplicationId.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(j).ApplicationId) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If

                                    If objSOftKey.SoftkeyList(j).Index.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(j).Index) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If
                                Next
                            End If
                        End If

                        'add start Android専用設定 2013/08/16
                    Case CPelmeDorTypes.FunctionTreeNodeType.AndroidPanel
                        ' The Android panel node compares NetworkSetting.AndroidPanel as a whole,
                        ' using the standard pattern.
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Network.MfpAndroidPanelSetting).ReviewSubItem()
                        Else
                            ' （１）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objAndroidPanel As DataObjectV62.Device.AdminSetting.Network.CAndroidPanel

                                objAndroidPanel = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

                                '取得データとマージ用のデータとの比較
                                If objAndroidPanel.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AndroidPanel) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If
                        'add end   Android専用設定 2013/08/16

                        ' add start BB_150
                    Case CPelmeDorTypes.FunctionTreeNodeType.AdminFaxSendAuthType
                        ' The FAX send-authentication node has no comparison. Without a view, the
                        ' error-list flag is taken as is.
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.Fax.MfpSendAuth).ReviewSubItem()
                        Else
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))
                        End If
                        ' add end   BB_150

                    Case CPelmeDorTypes.FunctionTreeNodeType.RegApp
                        '追加アプリケーションを設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            ' The additional-application node compares the whole
                            ' GroupAffiliationAppList under Panel.
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then

                                Dim objGroupAffiliationAppList As DataObjectV62.Device.AdminSetting.Permanent.CGroupAffiliationAppList

                                objGroupAffiliationAppList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList

                                '取得データとマージ用のデータとの比較
                                If objGroupAffiliationAppList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) = False Then
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If

                    ' The six group nodes share the MfpAppGroupSetting view class. Group N
                    ' compares OpenapiAppGroupList entry N-1, and only when the DeviceData list
                    ' has more than N-1 entries. Otherwise the slot keeps the DELETE from
                    ' GetEditFlag.
                    Case CPelmeDorTypes.FunctionTreeNodeType.Group1
                        'グループ設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objOpenAppGroup As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppGroupList

                                objOpenAppGroup = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

                                '取得データとマージ用のデータとの比較
                                If objOpenAppGroup.Count > 0 Then
                                    ' Only the DeviceData list length is checked before the index
                                    ' is used. The DeviceDataB02 list is indexed at the same
                                    ' position directly.
                                    If objOpenAppGroup(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(0)) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If
                                End If
                            End If
                        End If

                    ' Group2 compares entry 1 and needs Count > 1. It follows the same rules as
                    ' Group1.
                    Case CPelmeDorTypes.FunctionTreeNodeType.Group2
                        'グループ設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objOpenAppGroup As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppGroupList

                                objOpenAppGroup = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

                                '取得データとマージ用のデータとの比較
                                If objOpenAppGroup.Count > 1 Then
                                    If objOpenAppGroup(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(1)) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If
                                End If
                            End If
                        End If

                    ' Group3 compares entry 2 and needs Count > 2. For example, a list of two
                    ' groups skips the check and leaves DELETE.
                    Case CPelmeDorTypes.FunctionTreeNodeType.Group3
                        'グループ設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objOpenAppGroup As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppGroupList

                                objOpenAppGroup = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

                                '取得データとマージ用のデータとの比較
                                If objOpenAppGroup.Count > 2 Then
                                    If objOpenAppGroup(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(2)) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If
                                End If
                            End If
                        End If

                    ' Group4 compares entry 3 and needs Count > 3.
                    Case CPelmeDorTypes.FunctionTreeNodeType.Group4
                        'グループ設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objOpenAppGroup As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppGroupList

                                objOpenAppGroup = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

                                '取得データとマージ用のデータとの比較
                                If objOpenAppGroup.Count > 3 Then
                                    If objOpenAppGroup(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(3)) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If
                                End If
                            End If
                        End If

                    ' Group5 compares entry 4 and needs Count > 4.
                    Case CPelmeDorTypes.FunctionTreeNodeType.Group5
                        'グループ設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objOpenAppGroup As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppGroupList

                                objOpenAppGroup = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

                                '取得データとマージ用のデータとの比較
                                If objOpenAppGroup.Count > 4 Then
                                    If objOpenAppGroup(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(4)) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If
                                End If
                            End If
                        End If

                    ' Group6 compares entry 5 and needs Count > 5, the highest group index checked
                    ' here.
                    Case CPelmeDorTypes.FunctionTreeNodeType.Group6
                        'グループ設定
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpAppGroupSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))

                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objOpenAppGroup As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppGroupList

                                objOpenAppGroup = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

                                '取得データとマージ用のデータとの比較
                                If objOpenAppGroup.Count > 5 Then
                                    If objOpenAppGroup(5).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(5)) = False Then
                                        enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                    End If
                                End If
                            End If
                        End If

                    ' The application-list node compares only OpenapiAppList(0). Entries after the
                    ' first do not affect this flag. There is no Count check, so both lists need
                    ' an entry 0 whenever GetEditFlag returns DELETE here.
                    Case CPelmeDorTypes.FunctionTreeNodeType.RegApp_List  '追加アプリケーション内の「一覧」
                        If myAbstractMfpView(index) IsNot Nothing Then
                            enmEditFlag(index) = CType(myAbstractMfpView(index), AdminSetting.MfpRegAppListSetting).ReviewSubItem()
                        Else
                            '（1）の場合
                            enmEditFlag(index) = myAdminErrorList.GetEditFlag(FunctionValueArray(index))


                            If enmEditFlag(index) = CEnumDefine.EEditFlag.DELETE Then
                                Dim objOpenAppList As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COpenapiApp
                                objOpenAppList = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)

                                '取得データとマージ用のデータとの比較
                                If objOpenAppList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) = False Then
                                    ' A difference in the first listed application raises DELETE
                                    ' to ADD. If the first entries match, the slot stays DELETE.
                                    enmEditFlag(index) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ADD
                                End If
                            End If
                        End If
                End Select
            Next
        End Sub
    End Class
End Namespace
