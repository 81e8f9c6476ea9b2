' Converts device records from the V611 data model into the V51 model, one field or sub-object at
' a time. DeviceToV51 copies the device identity. DataDataToV51 rebuilds the address and
' authentication parts, handing each collection to converters in the Address and UserAuth
' namespaces and passing the application option and monochrome flag down to them.
' Admin.CWeeklyTimer converts the weekly timer: ConvertItem fills the target and calls
' ConvertList, ConvertLunchTime and ConvertOverTime for the nested parts, and each of these builds
' or fills V51 objects and returns them.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V611toV51
    ''' <summary>
    ''' 情報ノードに関わる全てのノードを連携する変換クラス 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Deviceデータの変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV51(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice

            ' Builds a new V51 device and copies the six identity fields straight across with no
            ' value changed; _Device must not be Nothing, since every line below reads from it.
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        ''' <summary>
        ''' Deviceデータの変換
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV51(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

            ' The result always carries an Address, an empty one when the source has none, while
            ' Authentication is assigned only when the source has one.
            Dim oDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

            '　アドレス情報の変換
            oDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAddress()

            ' Each of the three address collections is converted only when it is present in the
            ' source; a missing one leaves the matching collection as the new CAddress holds it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then

                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then

                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then

                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

                End If

            End If

            '認証情報の変換
            If _DeviceData.Authentication IsNot Nothing Then

                ' A fresh V51 authentication object is made here; _AppOption must not be Nothing
                ' on this path because it is dereferenced just below.
                oDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAuthentication

                '機能制限のConvertUserSelect値を取得
                Dim isUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create the V51 setting.
                ' The BulkFunctionConvertUserSelect option becomes its IsNeedTrack argument, so a
                ' V611 track type of UserSelect turns into OnWithUserAuthentication when the
                ' option is True and into None when it is False.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then

                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)

                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then

                    ' Only the track converter receives IsMonochrome; the user converter gets just
                    ' the application option.
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)

                End If
            End If

            Return oDeviceData
        End Function

    End Class

    ''' <summary>
    ''' 管理者設定用変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Namespace Admin
        ''' <summary>
        ''' ウイークリータイマーデータの変換クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CWeeklyTimer

            ''' <summary>
            ''' ウィークリータイマーの変換
            ''' </summary>
            ''' <param name="source"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
                ' dest is ByRef: when the caller passes Nothing, a new V51 weekly timer is created
                ' here, and the caller's variable is set to it as well as returned; an existing
                ' dest is filled in place. source and its WeeklyTimerSettingList, LunchTime,
                ' OverTime and Permission must not be Nothing.
                If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
                With dest
                    .IsEnable = source.IsEnable
                    ' An empty source list gets a new empty collection, and a non-empty one gets a
                    ' new collection from ConvertList, so dest never keeps the entries it held
                    ' before.
                    If source.WeeklyTimerSettingList.Count = 0 Then
                        .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                    Else
                        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                    End If
                    ' dest's current LunchTime and OverTime are passed by reference, so when
                    ' either is Nothing the helper creates it, and both the ByRef copy-back and
                    ' the returned value store it on dest.
                    .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                    .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                    ' Permission is not created here, so dest.Permission must already exist; only
                    ' FaxPrint and PcPrint are copied.
                    With .Permission
                        .FaxPrint = source.Permission.FaxPrint
                        .PcPrint = source.Permission.PcPrint
                    End With

                End With
                Return dest
            End Function

            ''' <summary>
            ''' ウィークリータイマーリストの変換
            ''' </summary>
            ''' <param name="sourceList"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                ' Builds a new V51 collection holding one new setting per source entry, in the
                ' same order, so entry i of the result comes from entry i of sourceList; an empty
                ' list yields an empty collection, and Nothing is not accepted.
                Dim walker As Integer = 0
                Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                For walker = 0 To sourceList.Count - 1
                    Dim wtimer = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    With wtimer
                        .IsEnable = sourceList(walker).IsEnable
                        .Week = sourceList(walker).Week
                        ' OnTime and OffTime are not created here, so a new CWeeklyTimerSetting
                        ' must already hold them; each copies Enable, GmtDirection, Hour and
                        ' Minute unchanged.
                        With .OnTime
                            .Enable = sourceList(walker).OnTime.Enable
                            .GmtDirection = sourceList(walker).OnTime.GmtDirection
                            .Hour = sourceList(walker).OnTime.Hour
                            .Minute = sourceList(walker).OnTime.Minute
                        End With
                        With .OffTime
                            .Enable = sourceList(walker).OffTime.Enable
                            .GmtDirection = sourceList(walker).OffTime.GmtDirection
                            .Hour = sourceList(walker).OffTime.Hour
                            .Minute = sourceList(walker).OffTime.Minute
                        End With
                    End With
                    dest.Add(wtimer)
                Next
                Return dest
            End Function

            ''' <summary>
            ''' ランチタイマーの変換
            ''' </summary>
            ''' <param name="source"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
                ' Uses the same ByRef pattern as ConvertItem: a Nothing dest is created, and an
                ' existing one is overwritten field by field. dest's OnTime and OffTime must
                ' already exist, and source's must not be Nothing.
                If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
                With dest
                    .IsEnable = source.IsEnable
                    With .OnTime
                        .Enable = source.OnTime.Enable
                        .GmtDirection = source.OnTime.GmtDirection
                        .Hour = source.OnTime.Hour
                        .Minute = source.OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.OffTime.Enable
                        .GmtDirection = source.OffTime.GmtDirection
                        .Hour = source.OffTime.Hour
                        .Minute = source.OffTime.Minute
                    End With
                End With
                Return dest
            End Function

            ''' <summary>
            ''' オーバータイマーの変換
            ''' </summary>
            ''' <param name="source"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
                ' Copies the enable flag, the password and the password flag across with no
                ' transformation; a Nothing dest is created and handed back through the ByRef
                ' parameter.
                If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
                With dest
                    .IsEnable = source.IsEnable
                    .Password = source.Password
                    .IsPasswordEnable = source.IsPasswordEnable
                End With
                Return dest
            End Function

        End Class
    End Namespace

End Namespace
