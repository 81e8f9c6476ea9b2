' Turns device data into the V69 object model. DevicetoV69 copies the identifying fields of a
' device record. DataDatatoV69 walks the V66s device data, building the Address part through the
' address converters and the Authentication part through the user-auth converters. It passes the
' application option and the monochrome flag to the converters that take them.
Namespace V66stoV69
    ''' <summary>
    ''' DevicetoV69のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' CDeviceクラスからCDeviceV69クラスへの変換
        ''' </summary>
        ''' <param name="_Device">Deviceクラス</param>
        ''' <returns>変換後のDataObjectV69.CDevice クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV69(ByVal _Device As DataObjectV69.CDevice) As DataObjectV69.CDevice
            ' Returns a new object rather than the argument. Only the six identification fields
            ' below are copied; every other property keeps the value a new CDevice starts with.
            Dim objToDevice As New DataObjectV69.CDevice

            objToDevice.FWVersion = _Device.FWVersion
            objToDevice.HostAddress = _Device.HostAddress
            objToDevice.MacAddress = _Device.MacAddress
            objToDevice.ModelName = _Device.ModelName
            objToDevice.SysName = _Device.SysName
            objToDevice.SysObjectId = _Device.SysObjectId

            Return objToDevice
        End Function

        ''' <summary>
        ''' CDeviceDataクラスからCDeviceDataV69クラスへの変換
        ''' </summary>
        ''' <param name="_DeviceData">DeviceDataクラス</param>
        ''' <returns>変換後のDataObjectV69.Device.CDeviceData クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV66s.Device.CDeviceData, _
                                         ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData
            'V66s --> V69
            Dim objToDeviceData As New DataObjectV69.Device.CDeviceData
            '
            'Addressクラス
            objToDeviceData.Address = New DataObjectV69.Device.CAddress
            ' The Address container is always created, even when the source has none. Each of its
            ' three collections is set only when the matching source collection exists; otherwise
            ' it keeps its initial value.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objToDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objToDeviceData.Address.GroupAbbrCollection = DataConvertV69.UnityToUnity.V66stoV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objToDeviceData.Address.ProgramKeyCollection = DataConvertV69.UnityToUnity.V66stoV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authenticationクラス
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one, and _AppOption is read
                ' only inside this branch.
                objToDeviceData.Authentication = New DataObjectV69.Device.CAuthentication
                '
                '一括処理
                '
                '一括対象 = True(一括機能で実行)
                '一括処理 = False(単体機能で実行)

                Dim bBulkFlag As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as the destination makes ConvertItem allocate a new setting. The
                ' bulk flag becomes its IsNeedTrack argument, which decides what a UserSelect
                ' track type turns into.
                objToDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bBulkFlag)

                'UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users and tracks are converted only when their source collections exist, and
                    ' the monochrome flag is passed to both converters.
                    objToDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objToDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return objToDeviceData
        End Function
    End Class
End Namespace
