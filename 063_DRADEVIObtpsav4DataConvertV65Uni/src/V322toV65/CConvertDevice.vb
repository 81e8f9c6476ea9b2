' Converts device records from the V322 data objects into new V65 data objects. Identity fields
' are copied directly, while the address-book and authentication subtrees are handed to the
' per-area converters under V322toV65. DataDatatoV65 always creates an Address holder but fills
' only the sections whose source sections exist, so a missing source section leaves the matching
' destination section empty or unset. The app option and the monochrome flag are not used here;
' they are passed on, the option to user conversion and the flag to track conversion.
Option Explicit On
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4

Namespace V322toV65
    Public Class CConvertDevice
        'DeviceToV65
        Public Shared Function DevicetoV65(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
            ' Every call returns a new V65 object with six identity fields copied as they are;
            ' _Device must not be Nothing, because its properties are read without a check.
            Dim tmpDevice As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
            tmpDevice.FWVersion = _Device.FWVersion
            tmpDevice.HostAddress = _Device.HostAddress
            tmpDevice.MacAddress = _Device.MacAddress
            tmpDevice.ModelName = _Device.ModelName
            tmpDevice.SysName = _Device.SysName
            tmpDevice.SysObjectId = _Device.SysObjectId

            Return tmpDevice
        End Function

        'DeviceDataToV65
        Public Shared Function DataDatatoV65(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData
            ' Create
            Dim _dest As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData

            ''Address
            _dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAddress

            'Abbrデータ対応
            If (Not source.Address Is Nothing) AndAlso _
               (Not source.Address.AbbrCollection Is Nothing) Then
                ' Reached only when both the source Address and its AbbrCollection exist;
                ' otherwise the new Address keeps whatever AbbrCollection its constructor gives
                ' it.
                _dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ''Authentication
            If Not source.Authentication Is Nothing Then
                ' Authentication is created only when the source has one, so a V322 record without
                ' authentication converts to a V65 record whose Authentication stays as the
                ' constructor left it.
                _dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication

                With _dest.Authentication
                    ''認証共通設定
                    .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                    ''ユーザ
                    If (Not source.Authentication.UserCollection Is Nothing) Then
                        '' ユーザー情報の設定
                        .UserCollection = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, _
                                                                                                                                                 oAppOption)
                    End If

                    ''部門コードデータ
                    If (Not source.Authentication.TrackCollection Is Nothing) Then
                        ' Users and tracks are converted independently, each only when its source
                        ' collection exists, so either collection can be absent without affecting
                        ' the other.
                        .TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V322toV65.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, _
                                                                                                                                             IsMonochrome)
                    End If
                End With
            End If

            ''返却
            Return _dest
        End Function

    End Class

End Namespace
