' Turns a V53 device and its per-model data into V521 objects. DeviceToV521 copies only six
' identification fields onto a new device. DataDataToV521 builds the address book and
' authentication parts, delegating each collection to converters in the Address and UserAuth
' namespaces. It passes the application options and the monochrome flag through to the user and
' track converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV521.Admin
Imports DRADEVIO.bt.psa.v2.Plugin


Namespace V53toV521
    Public Class CConvertDevice

        ''' <summary>
        ''' A Nothing argument raises a NullReferenceException at the first read.
        ''' </summary>
        Public Shared Function DeviceToV521(ByVal _Device As DataObjectV53.CDevice) As DataObjectV521.CDevice
            Dim oConverted As New DataObjectV521.CDevice
            oConverted.FWVersion = _Device.FWVersion
            oConverted.HostAddress = _Device.HostAddress
            oConverted.MacAddress = _Device.MacAddress
            oConverted.ModelName = _Device.ModelName
            oConverted.SysName = _Device.SysName
            oConverted.SysObjectId = _Device.SysObjectId
            Return oConverted
        End Function

        ''' <summary>
        ''' v5.3→v5.21 個別のモデルデータをコンバートする
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, _
                                              ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData

            Dim oConverted As New DataObjectV521.Device.CDeviceData

            '**********************
            '*アドレス帳
            '**********************    
            oConverted.Address = New DataObjectV521.Device.CAddress()
            ' The V521 Address object is created even when the source has none, so the result
            ' always carries an address book. Each collection is converted only when its source is
            ' non-null and is otherwise left as the new object initialises it.
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    oConverted.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                End If

                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    oConverted.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    oConverted.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            '****************
            '* 認証機能
            '****************   
            If (Not _DeviceData.Authentication Is Nothing) Then
                ' Unlike Address, Authentication is created only when the source has it, and
                ' otherwise it is left as the new CDeviceData initialises it.
                oConverted.Authentication = New DataObjectV521.Device.CAuthentication
                ' AuthSetting is converted without a null check, and Nothing is passed as dest, so
                ' ConvertItem creates a fresh V521 object each time.
                oConverted.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    oConverted.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    ' Only the track converter receives IsMonochrome, while the user converter
                    ' gets the application options alone.
                    oConverted.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If
            Return oConverted
        End Function


    End Class
End Namespace
