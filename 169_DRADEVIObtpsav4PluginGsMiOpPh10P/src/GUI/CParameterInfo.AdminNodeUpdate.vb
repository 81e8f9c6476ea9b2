' Computes a review status for every node of the administrator-settings function tree, writing one
' EEditFlag per position into the caller's array. The loop walks FunctionValueArray, whose entries
' are node types; myAbstractMfpView and enmEditFlag are read and written at the same index, so all
' three arrays line up position by position. When a view object is present at a position, that
' view's ReviewSubItem result becomes the flag. Otherwise the flag comes from myAdminErrorList,
' and for most leaf nodes an Error is turned into Modified when the matching part of
' objDevice.DeviceData no longer equals the same part of objDevice.DeviceDataB02. Grouping nodes
' are forced to NotEditable. The NetWare and AppleTalk nodes also record in the class fields
' myModifiedNetware and myModifiedAppleTalk whether they ended as Modified.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent

Namespace GUI
Partial Public Class CParameterInfo

#Region " Review "

   ''' <summary>
   '''属性レビュー
   ''' </summary>
   ''' <remarks>
   ''' </remarks>
    Private Sub UpdateAdminNode(ByVal enmEditFlag() As EEditFlag, ByVal objDevice As CDevice)
        '初期化追加 2010/04/29
        Dim nCount As Integer = 0

        ' Iterates by index from 0 to the upper bound of FunctionValueArray, so enmEditFlag and
        ' myAbstractMfpView must each have at least as many elements. A shorter enmEditFlag raises
        ' IndexOutOfRangeException at the first write past its end. For an empty
        ' FunctionValueArray, UBound returns -1 and the body never runs, which leaves the caller's
        ' array exactly as it was passed in.
        For nCount = 0 To UBound(FunctionValueArray) Step 1
            ' Every position is reset to OK before its case is examined. A node type that matches
            ' none of the Case branches below therefore ends the pass as OK, rather than keeping
            ' whatever value the caller left in the array from an earlier review.
            enmEditFlag(nCount) = EEditFlag.OK

            'FunctionValueArrayの要素は CGsMiOpPh10PluginTypes.FunctionTreeNodeTypeに対応
            'Nodeの値
            Select Case FunctionValueArray(nCount)
                ' Root node of the administrator tree. Like the leaves, it asks an open view first
                ' and otherwise falls back to the error list. Unlike most leaves, an Error from
                ' the list is kept exactly as returned, with no comparison against DeviceDataB02,
                ' so the root can stay Error even when no data differs.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminRootType 'ROOT
                    ' A non-Nothing entry at this index is treated as the open settings page for
                    ' the node. The CType cast assumes the entry is the view class named for this
                    ' node type and throws InvalidCastException if another kind of object sits at
                    ' that position.
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpAdminSetting).ReviewSubItem()
                    Else
                        ' Without an open view, the status is looked up in myAdminErrorList by
                        ' node type rather than by index. Two positions holding the same node type
                        ' would therefore read the same stored flag.
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            ' Continue For jumps straight to the next index. Nothing else follows
                            ' in this branch, so the Error flag returned by the error list stands
                            ' unchanged for the root position.
                            Continue For
                        End If
                    End If

                ' Contact-information node. Its view is cast to MfpOnlineSupportSetting. When it
                ' has no view and the error list reports Error, the GeneralContact under
                ' DeviceDetailInfo.DeviceGeneralInfo is compared between the two device snapshots
                ' using the Equals implementation that the contact type provides.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType 'OnLineSupport   【CSCH】保守契約者連絡先
                    If myAbstractMfpView(nCount) IsNot Nothing Then
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpOnlineSupportSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim generalInfo As CGeneralContact = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact
                            ' Worked case: if the error list returns Error and the DeviceData
                            ' contact is not Equal to the DeviceDataB02 contact, the flag becomes
                            ' Modified. If the two contacts compare Equal, the flag stays Error.
                            ' An OK or Modified result from the list skips the comparison
                            ' entirely.
                            If generalInfo.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ' Setting the local variable to Nothing drops only this method's
                            ' reference; the contact object itself is still held by
                            ' objDevice.DeviceData and is not altered.
                            generalInfo = Nothing
                        End If
                    End If

                ' Scan administrator node. Instead of comparing the whole CScan object, it
                ' compares five selected items: the Real TWAIN panel lock timeout, the mono and
                ' JPEG compression settings, the compact PDF quality and the scan-to-USB enable
                ' flag. Every check only ever assigns Modified, so they all run and a single
                ' difference in any one of them is enough.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanType   'スキャン管理者設定
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpScannerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim scan As CScan = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

                            ' The panel lock timeout is held as a String and compared with
                            ' String.Equals, which is an ordinal, case-sensitive comparison. Text
                            ' such as "30" and "030" therefore counts as a change and turns an
                            ' Error into Modified.
                            Dim str As String = scan.ScanFunction.RealTwainDefault.PanelLockTimeOut
                            If str.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If

                            str = Nothing

                            ' CompressMono and CompressJpeg are compared with the Equals of their
                            ' own types. Because these checks only set the flag to Modified and
                            ' never reset it, their order does not affect the final result.
                            If scan.CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified    'NG、更新
                            End If

                            If scan.CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified    'NG、更新
                            End If

                            'Phase13以降（ADD START）
                            If scan.CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ' Only the IsEnable member of ScanToUsb takes part in the comparison.
                            ' Other members of ScanToUsb can differ between DeviceData and
                            ' DeviceDataB02 without changing the scan node's flag.
                            If scan.ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            'Phase13以降（ADD END）

                            scan = Nothing
                        End If
                    End If

                ' The fax root is handled like a leaf rather than like the other grouping nodes.
                ' Its view result or its error-list flag is used, and an Error is checked against
                ' four parts of the permanent fax settings before being kept or downgraded.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpFaxSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim faxInfo As CPermanentFax = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax
                            ' Only FaxID.ID is compared, not the FaxID object as a whole. The four
                            ' fax checks run in order: ID, sender, information, then circuit
                            ' parameter.
                            If faxInfo.FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                                ' Continue For leaves the Select as soon as one difference is
                                ' found, so the later fax comparisons and the clearing of faxInfo
                                ' are skipped. The flag is still Modified, which is the same
                                ' outcome the other branches reach by running every check.
                                Continue For
                            End If
                            If faxInfo.FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                                Continue For
                            End If
                            If faxInfo.Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                                Continue For
                            End If
                            ' The circuit parameter is the last of the fax checks. If all four
                            ' comparisons are Equal, execution falls through and the Error from
                            ' the error list is kept.
                            If faxInfo.CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                                Continue For
                            End If

                            faxInfo = Nothing

                        End If
                    End If

                ' Multi-line fax node. Its view is cast to MfpMultiLineSetting, and the fallback
                ' compares the whole CMultiLinesSetting object taken from
                ' PermanentSetting.Fax.MultiLinesSetting.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Fax.MfpMultiLineSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim mulit As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
                            If mulit.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            mulit = Nothing
                        End If
                    End If

                ' Security grouping node. ReviewSubItem is still called on an open view, but its
                ' return value is discarded. The flag then becomes NotEditable whether or not a
                ' view exists, and myAdminErrorList is never consulted for this position.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
                    'セキュリティ管理者設定
                    If myAbstractMfpView(nCount) IsNot Nothing Then
                        'DlgAdminSettingRootから自身を取得
                        CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpSecurityInfo).ReviewSubItem()
                    End If
                    ' Assigned after the optional review, so NotEditable is the final value for
                    ' this position even if the view's review produced something else.
                    enmEditFlag(nCount) = EEditFlag.NotEditable '編集不可

                ' Power-management grouping node. It follows the same rule as the security node:
                ' an optional review with the result discarded, then always NotEditable.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpPawerManageInfo).ReviewSubItem()
                    End If
                    enmEditFlag(nCount) = EEditFlag.NotEditable '編集不可

                ' Sleep setting node. When the error list says Error, it compares the entire
                ' CPower object under PermanentSetting.Power between the two snapshots.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.PowerManage.MfpSleepSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim cPower As CPower = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power
                            If cPower.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            cPower = Nothing
                        End If
                    End If

                ' Weekly timer node. The fallback compares the entire CWeeklyTimer object from
                ' PermanentSetting.WeeklyTimer against the DeviceDataB02 copy.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.PowerManage.MfpWeeklyTimerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim cWeek As CWeeklyTimer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
                            If cWeek.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            cWeek = Nothing
                        End If
                    End If

                ' Operating-day node. The view is cast to MfpRunSetting, and the snapshot
                ' comparison uses PermanentSetting.WorkingDaySetting.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.PowerManage.MfpRunSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim wokring As CWorkingDaySetting = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                            If wokring.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            wokring = Nothing
                        End If
                    End If

                ' Network grouping node. It runs an optional review with the result discarded and
                ' always ends as NotEditable, the same as the security and power-management
                ' grouping nodes.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
                    'ネットワーク管理者設定
                    If myAbstractMfpView(nCount) IsNot Nothing Then
                        'DlgAdminSettingRootから自身を取得
                        CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpNetworkInfo).ReviewSubItem()
                    End If
                    enmEditFlag(nCount) = EEditFlag.NotEditable '編集不可

                ' DNS node. Its data sits one level deeper than most network settings, under
                ' NetworkSetting.TcpipGeneral.Dns, and the same path is read from both DeviceData
                ' and DeviceDataB02.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminDnsType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpDnsSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim dns As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CDns
                            dns = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
                            If dns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            dns = Nothing
                        End If
                    End If

                ' Raw port node. The view is cast to MfpRawSetting, and the fallback compares
                ' NetworkSetting.RawPort between the two snapshots.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminRawType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpRawSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim raw As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CRawPort
                            raw = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort
                            If raw.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            raw = Nothing
                        End If
                    End If

                ' IP filtering grouping node. It is always NotEditable. Its Admission and
                ' Rejection children below are each reviewed as their own leaf positions.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
                    'IPフィルタリング管理者設定
                    If myAbstractMfpView(nCount) IsNot Nothing Then
                        'DlgAdminSettingRootから自身を取得
                        CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
                    End If
                    enmEditFlag(nCount) = EEditFlag.NotEditable '編集不可

                ' Admission list node. The comparison covers the whole CAdmission object under
                ' NetworkSetting.IPFiltering.Admission.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim admission As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CAdmission
                            admission = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission
                            If admission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            admission = Nothing
                        End If
                    End If

                ' Rejection list node. It mirrors the admission node but reads
                ' NetworkSetting.IPFiltering.Rejection.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.IPFiltering.MfpRejectionSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim rejection As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CRejection
                            rejection = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection
                            If rejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            rejection = Nothing
                        End If
                    End If

                ' NetWare node. The view is cast to MfpNetwereSetting. Besides setting the flag,
                ' this branch is one of only two that also update a class field,
                ' myModifiedNetware, with the outcome.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpNetwereSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim netWare As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CNetWare
                            netWare = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare
                            If netWare.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.NetWare) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            netWare = Nothing
                        End If
                    End If
                    ' Runs after both the view path and the error-list path, so myModifiedNetware
                    ' mirrors this position's final flag: True only for Modified, and False for
                    ' OK, Error or any other value. The field is overwritten each time a NetWare
                    ' position is reviewed and left untouched when FunctionValueArray holds no
                    ' NetWare entry.
                    If enmEditFlag(nCount) = EEditFlag.Modified Then
                        myModifiedNetware = True
                    Else
                        myModifiedNetware = False
                    End If

                ' IPP node. The fallback compares NetworkSetting.Ipp between the two snapshots.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIppType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpIppSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ipp As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CIpp
                            ipp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp
                            If ipp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ipp = Nothing
                        End If
                    End If

                ' FTP node. The fallback compares the CFtpClient object held in
                ' NetworkSetting.FtpClient.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFtpType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpFtpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ftp As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CFtpClient
                            ftp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient
                            If ftp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ftp = Nothing
                        End If
                    End If

                ' SNMP node. The view is cast to MfpSnmpSetting, and the snapshot pair is
                ' NetworkSetting.Snmp.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpSnmpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim snmp As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CSnmp
                            snmp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp
                            If snmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            snmp = Nothing
                        End If
                    End If

                ' SMB node. The data compared is NetworkSetting.WindowsNetwork, typed
                ' CWindowsNetwork.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmbType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpSmbSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim smb As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CWindowsNetwork
                            smb = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                            If smb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            smb = Nothing
                        End If
                    End If

                ' AppleTalk node. It is the second branch that publishes its outcome to a class
                ' field, myModifiedAppleTalk.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpAppleTalkSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim appleTalk As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CAppleTalk
                            appleTalk = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk
                            If appleTalk.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            appleTalk = Nothing
                        End If
                    End If
                    ' Like the NetWare case, myModifiedAppleTalk becomes True only when this
                    ' position ends Modified, False otherwise. It is left unchanged when no
                    ' AppleTalk position is present in FunctionValueArray.
                    If enmEditFlag(nCount) = EEditFlag.Modified Then
                        myModifiedAppleTalk = True
                    Else
                        myModifiedAppleTalk = False
                    End If

                ' Bonjour node. The fallback compares NetworkSetting.Bonjour between the two
                ' snapshots.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpBonjourSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim bonjour As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CBonjour
                            bonjour = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour
                            If bonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            bonjour = Nothing
                        End If
                    End If

                ' LDAP general node. DefaultServer is compared first, and IsEnable is checked only
                ' when DefaultServer matches. Either difference yields Modified, so the nesting
                ' gives the same result as two independent checks. Other members of CLdap, such as
                ' ServerList, are not compared for this node.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapType
                    If myAbstractMfpView(nCount) IsNot Nothing Then
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpLdapSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ldap As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CLdap
                            ldap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            If ldap.DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            Else
                                'IsEnable 有効/無効 の判定
                                If ldap.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) = False Then
                                    enmEditFlag(nCount) = EEditFlag.Modified    'NG、更新
                                End If
                            End If
                            ldap = Nothing
                        End If
                    End If

                ' The five LDAP server nodes share the view class MfpServerSetting. Each compares
                ' one entry of Ldap.ServerList: Server1 uses index 0, Server2 index 1, and so on
                ' up to Server5 with index 4. The list in both snapshots must therefore reach the
                ' index used whenever that node falls into this comparison.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ldap As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CLdap
                            ldap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            If ldap.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0)) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ldap = Nothing
                        End If
                    End If

                ' Second LDAP server node. It compares ServerList(1) only, leaving the other
                ' server entries to their own nodes.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ldap As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CLdap
                            ldap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            If ldap.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1)) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ldap = Nothing
                        End If
                    End If

                ' Third LDAP server node. It compares ServerList(2).
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ldap As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CLdap
                            ldap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            If ldap.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2)) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ldap = Nothing
                        End If
                    End If

                ' Fourth LDAP server node. It compares ServerList(3).
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ldap As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CLdap
                            ldap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            If ldap.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3)) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ldap = Nothing
                        End If
                    End If

                ' Fifth LDAP server node. It compares ServerList(4), the highest index read from
                ' ServerList in this method.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.LDAP.MfpServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ldap As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CLdap
                            ldap = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap
                            If ldap.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4)) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ldap = Nothing
                        End If
                    End If

                ' SMTP sending node. The fallback compares the CMailSend object in
                ' NetworkSetting.MailSend.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpEmailSmtpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim eMailSmtp As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CMailSend
                            eMailSmtp = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend
                            If eMailSmtp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            eMailSmtp = Nothing
                        End If
                    End If

                ' POP receiving node. The fallback compares the CMailReceive object in
                ' NetworkSetting.MailReceive.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpEmailPopSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim eMailPop As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CMailReceive
                            eMailPop = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive
                            If eMailPop.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            eMailPop = Nothing
                        End If
                    End If

                ' TCP socket node. The snapshot pair is NetworkSetting.TcpSocket.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpTcpSocketSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim tcpSocket As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CTcpSocket
                            tcpSocket = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket
                            If tcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            tcpSocket = Nothing
                        End If
                    End If

                ' Time-compensation node. Its data is the CNtp object in NetworkSetting.Ntp.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpTimeCompensationSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim timeCompensation As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CNtp
                            timeCompensation = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp
                            If timeCompensation.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            timeCompensation = Nothing
                        End If
                    End If

                ' Reference-group node. Unlike the surrounding network nodes, its data lives under
                ' PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList, and the view class
                ' comes from the AdminSetting namespace rather than from Network.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.MfpReferGroupSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim refer As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList
                            refer = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList
                            If refer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            refer = Nothing
                        End If
                    End If

                ' S/MIME node. The fallback compares NetworkSetting.Smime between the two
                ' snapshots.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpSmimeSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim smime As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CSmimeSetting
                            smime = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime
                            If smime.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            smime = Nothing
                        End If
                    End If

                ' IPv6 address node. When a view is open, the review result is stored first and
                ' then overwritten by the following assignment. Like the grouping nodes, this
                ' position therefore always ends as NotEditable.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpIpV6AddressInfo).ReviewSubItem()
                    End If
                    enmEditFlag(nCount) = EEditFlag.NotEditable

                ' SMTP receive setting node. The error-list flag is taken exactly as returned. No
                ' snapshot comparison follows, so an Error here is never converted to Modified.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpMailReseiveSmtpSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                    End If

                ' IPsec node. Like DNS, its data sits under NetworkSetting.TcpipGeneral, here as
                ' Ipsec.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpIpSecSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim ipsec As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CIpsec
                            ipsec = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec
                            If ipsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            ipsec = Nothing
                        End If
                    End If

                ' WebDAV server node. The data is read from
                ' NetworkSetting.Http.WebDavServerSetting, not from the separate WebDav setting
                ' that the next node uses.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpWebDavServerSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim webdav As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CWebDavServerSetting
                            webdav = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting
                            If webdav.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            webdav = Nothing
                        End If
                    End If

                ' WebDAV client setting node. It compares NetworkSetting.WebDav, which is distinct
                ' from the server setting under Http.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpWebDavSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim webdav As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CWebDavSetting
                            webdav = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav
                            If webdav.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            webdav = Nothing
                        End If
                    End If

                ' Web service node. It compares the inner WebService member of
                ' NetworkSetting.WebService. The print and scan services below are other members
                ' of that same container.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpWebServiceSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim webserver As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CWebService
                            webserver = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService
                            If webserver.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            webserver = Nothing
                        End If
                    End If

                ' Print service node. The snapshot pair is NetworkSetting.WebService.PrintService.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpPrintServiceSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim printService As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CPrintService
                            printService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService
                            If printService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            printService = Nothing
                        End If
                    End If

                ' Scan service node. It is the last case handled. Any node type not listed in this
                ' Select keeps the OK set at the top of the loop.
                Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType
                    If myAbstractMfpView(nCount) IsNot Nothing Then 'MFPの表示がある場合
                        'DlgAdminSettingRootから自身を取得
                        enmEditFlag(nCount) = CType(myAbstractMfpView(nCount), MdiChild.AdminSetting.Network.MfpScanServiceSetting).ReviewSubItem()
                    Else
                        enmEditFlag(nCount) = myAdminErrorList.GetEditFlag(FunctionValueArray(nCount))
                        If enmEditFlag(nCount) = EEditFlag.Error Then
                            Dim scanService As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CScanService
                            scanService = objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService
                            If scanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) = False Then
                                enmEditFlag(nCount) = EEditFlag.Modified 'NG、更新
                            End If
                            scanService = Nothing
                        End If
                    End If


            End Select
        Next

    End Sub

#End Region

End Class
End Namespace
