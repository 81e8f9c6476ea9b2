' A piece of CSdkSequence that this copy names and lacks (WriteAdminData and its isModified checks), made from SdkLibV55's (074) CSdkSequence.AdminDataWrite with V6.2's types.
Imports System.IO
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Attribute
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.BoxData
Imports DRADEVIO.bt.psa.v4.DataObjectV62.DeviceStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.TemporaryProfile
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserData
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Sn
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV62.LibraryUtility
Imports ICSharpCode
Imports System.Resources


Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Adminデータ書込み"
        ''' <summary>
        ''' Adminデータ書込み
        ''' </summary>
        ''' <returns>成否(成功:True, 失敗:False)</returns>
        ''' <remarks></remarks>
        Protected Function WriteAdminData() As Boolean

            ' WriteAdminData goes through the setting categories in a fixed order. It writes only
            ' the categories whose isModified check reports a change, each through its own Write
            ' method. This first block differs from every later one: if the device general setting
            ' write fails, it records LastError but does not return. The sequence therefore goes
            ' on, and the function can still end with True while LastError holds GET_OPTION.
            If Me.isModifiedDeviceGeneralSetting Then
                Dim result As Boolean = Me.WriteDeviceGeneralSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            ' From this block on, the first failing write sets LastError and returns False at
            ' once. Categories further down are not attempted, and categories already written stay
            ' written on the device.
            If Me.isModifiedAdminPermanentSetting Then
                Dim result As Boolean = Me.WriteAdminPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            ' The scan block reports GET_OPTION, the same code as the admin and fax blocks. After
            ' a False return, LastError alone does not show which of these three writes failed.
            If Me.isModifiedScanSetting Then
                Dim result As Boolean = Me.WriteScanSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedPowerSetting Then
                Dim result As Boolean = Me.WritePowerSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            If Me.isModifiedFaxSetting Then
                Dim result As Boolean = Me.WriteFaxSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If Me.isModifiedWeeklyTimerSetting Then
                Dim result As Boolean = Me.WriteWeeklyTimerSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            If Me.isModifiedWorkingDaySetting Then
                Dim result As Boolean = Me.WriteWorkingDaySetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If

            End If

            ' WriteDevicePermanentSetting_ReferLicence returns True without sending when the
            ' device lacks licence reference support or when there are no licence groups to send.
            ' So this block returns False only when a request was actually attempted and failed.
            If Me.isModifiedReferLicenceSetting Then
                Dim result As Boolean = Me.WriteDevicePermanentSetting_ReferLicence()
                If Not result Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            If Me.isModifiedNetworkSetting Then
                Dim result As Boolean = Me.WriteNetworkSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The panel key, OpenAPI app, app group, group affiliation and top menu blocks all
            ' report GET_NETWORKSETTING, the same code as the network block above.
            If Me.isModifiedPanelSetting Then
                Dim result As Boolean = Me.WritePanelSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' A changed app list triggers three steps in order: the list itself, then deletion of
            ' the app icons, then writing of the app icons. Any failing step stops the sequence. A
            ' failure in the last step therefore leaves the icons deleted but not written again.
            If Me.isModifiedOpenapiAppList Then
                Dim result As Boolean = Me.WriteOpenapiAppList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                result = Me.DeleteOpenapiAppIcon_App()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                result = Me.WriteOpenapiAppIcon_App()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If

            If Me.isModifiedOpenapiAppGroupList Then
                Dim result As Boolean = Me.WriteOpenapiAppGroupList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                ' Icons are reconciled for every group in the target device's group list, not only
                ' for changed groups. A group flagged IsIconRegistration has its icon written by
                ' Index; any other group has its icon deleted by Index. The loop reads
                ' m_targetDevice.DeviceData, while the check that started it compared
                ' m_BeforeDeviceData with m_AfterDeviceData.
                For Each cGroup As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If cGroup.IsIconRegistration Then
                        If Not Me.WriteOpenapiAppIcon_Group(cGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    Else
                        If Not Me.DeleteOpenapiAppIcon_Group(cGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If

            If Me.isModifiedGroupAffiliationAppList Then
                Dim result As Boolean = Me.WriteGroupAffiliationAppList()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If


            ' The top menu list is deleted on the device before the new list is written. The write
            ' runs only if the delete succeeded, and a failure of either step returns False with
            ' GET_NETWORKSETTING.
            If Me.isModifiedPanelTopMenuList Then
                Dim ret As Boolean = Me.DeletePanelTopMenuList()
                If ret Then
                    Dim result As Boolean = Me.WritePanelTopMenuList()
                    If Not result Then
                        LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                Else
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The box and Android panel blocks follow the same pattern, each with its own error
            ' code, GET_BOX and GET_ANDROIDPANEL.
            If Me.isModifiedBoxPermanentSetting Then
                Dim result As Boolean = Me.WriteBoxPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            If Me.isModifiedAndroidPanel Then
                Dim result As Boolean = Me.WriteAndroidPanelPermanentSetting()
                If Not result Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            ' True means every changed category that was attempted succeeded. It is also the
            ' result when nothing changed, because then no write is called.
            Return True
        End Function
        ''' <summary>
        ''' Each isModified check takes the same sub-object from the before and after device
        ''' snapshots and reports a change when Equals says they differ; what counts as equal
        ''' depends on that type's Equals. Nothing anywhere along either path, or a Nothing
        ''' before-value, throws NullReferenceException, which WriteAdminData does not catch.
        ''' </summary>
        Protected Function isModifiedAdminPermanentSetting() As Boolean

            Dim BeforeAdminData As CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim AfterAdminData As CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

            Return (Not BeforeAdminData.Equals(AfterAdminData))

        End Function
        ''' <summary>
        ''' This check reads DeviceDetailInfo rather than PermanentSetting, so it tracks the general
        ''' info block that WriteAdminData examines first and whose failure does not stop the
        ''' sequence.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim BeforeDeviceGeneralInfoData As CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim AfterDeviceGeneralInfoData As CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            Return (Not BeforeDeviceGeneralInfoData.Equals(AfterDeviceGeneralInfoData))
        End Function

        ''' <summary>
        ''' A change here makes WriteAdminData call WriteFaxSetting. That method sends a message
        ''' built from the whole fax object of the target device, not just the changed fields.
        ''' </summary>
        Protected Function isModifiedFaxSetting() As Boolean
            Dim BeforeFaxData As CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim AfterFaxData As CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax

            Return (Not BeforeFaxData.Equals(AfterFaxData))
        End Function

        ''' <summary>
        ''' A change here leads to WritePowerSetting. A failure there is the only case reported as
        ''' GET_POWER.
        ''' </summary>
        Protected Function isModifiedPowerSetting() As Boolean
            Dim BeforePowerData As CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim AfterPowerData As CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

            Return (Not BeforePowerData.Equals(AfterPowerData))
        End Function

        ''' <summary>
        ''' A change here leads to WriteScanSetting.
        ''' </summary>
        Protected Function isModifiedScanSetting() As Boolean
            Dim BeforeScanData As CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim AfterScanData As CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan

            Return (Not BeforeScanData.Equals(AfterScanData))
        End Function

        ''' <summary>
        ''' 週間タイマー設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            ' Even when this reports True, WriteWeeklyTimerSetting returns True without sending if
            ' the target device's DeviceData weekly timer is Nothing.
            Dim BeforeWeeklyTimer As CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim AfterWeeklyTimer As CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer

            Return (Not BeforeWeeklyTimer.Equals(AfterWeeklyTimer))
        End Function

        ''' <summary>
        ''' 稼働日設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedWorkingDaySetting() As Boolean
            ' A change here leads to WriteWorkingDaySetting, whose failure is reported as
            ' GET_WORKINGDAY.
            Dim beforeWorkingDaySetting As CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim afterWorkingDaySetting As CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            Return (Not beforeWorkingDaySetting.Equals(afterWorkingDaySetting))
        End Function

        ''' <summary>
        ''' ライセンス参照設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedReferLicenceSetting() As Boolean
            ' Even when this reports a change, the licence write sends nothing on devices where
            ' IsSupportReferLicence is false.
            Dim beforeReferLicenceSetting As CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim afterReferLicenceSetting As CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting

            Return (Not beforeReferLicenceSetting.Equals(afterReferLicenceSetting))
        End Function

        ''' <summary>
        ''' ネットワーク設定変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedNetworkSetting() As Boolean
            ' This check compares the whole NetworkSetting object under DeviceAdminSetting, not a
            ' sub-object of PermanentSetting.
            Dim BeforeNetwork As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim AfterNetwork As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Return (Not BeforeNetwork.Equals(AfterNetwork))
        End Function

        ''' <summary>
        ''' パネルキー情報変更有無のチェック
        ''' </summary>
        ''' <returns>変更有: True / 変更無: False</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedPanelSetting() As Boolean
            ' Only the ApplicationKey part of the panel settings is compared. The app list and the
            ' app group list under the same Panel have their own checks below.
            Dim BeforePanelKey As CApplicationKey = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim AfterPanelKey As CApplicationKey = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey

            Return (Not BeforePanelKey.Equals(AfterPanelKey))
        End Function

        Protected Function isModifiedOpenapiAppList() As Boolean
            ' A change here makes WriteAdminData write the app list and then run the full
            ' delete-then-write of the app icons.
            Dim beforeData As COpenapiAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Dim afterData As COpenapiAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList

            Return (Not beforeData.Equals(afterData))
        End Function

        Protected Function isModifiedOpenapiAppGroupList() As Boolean
            ' A change here makes WriteAdminData write the group list and then handle the icon of
            ' every group, changed or not.
            Dim beforeData As COpenapiAppGroupList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Dim afterData As COpenapiAppGroupList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

            Return (Not beforeData.Equals(afterData))
        End Function

#End Region


    End Class

End Namespace
