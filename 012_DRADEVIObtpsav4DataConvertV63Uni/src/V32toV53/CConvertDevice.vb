' Converts V32 device objects into new V53 device objects and leaves the source untouched.
' DevicetoV53 copies six identity fields one to one. DataDatatoV53 builds the address and
' authentication parts. It delegates the collections and the auth setting to the converters in the
' imported V32toV53 namespaces (CAbbr, CAuthSetting, CUser, CTrack). Only CUser receives the
' application option.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV53.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV53.Address

Namespace V32toV53
    ''' <summary>
    ''' デバイス情報の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報(CDevice)への変換処理
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) _
            As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            ' _Device is not checked, so passing Nothing raises a NullReferenceException on the
            ' first field copy.
            Dim v53Device As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            v53Device.FWVersion = _Device.FWVersion
            v53Device.HostAddress = _Device.HostAddress
            v53Device.MacAddress = _Device.MacAddress
            v53Device.ModelName = _Device.ModelName
            v53Device.SysName = _Device.SysName
            v53Device.SysObjectId = _Device.SysObjectId
            Return v53Device
        End Function

        ''' <summary>
        ''' デバイスデータ(CDeviceData)への変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, _
                                            ByVal oAppOption As CAppOption) _
            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            ' Address is created whatever the source holds, so the result's Address is never
            ' Nothing. When the source has no abbreviations, AbbrCollection keeps whatever the V53
            ' constructor gives it.
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress

            If (source.Address IsNot Nothing) Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If (source.Authentication IsNot Nothing) Then

                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication
                ' Passing Nothing makes CAuthSetting.ConvertItem allocate a fresh V53 setting
                ' through its ByRef parameter. source.Authentication.AuthSetting must be
                ' non-Nothing, because ConvertItem reads its members without a check.
                Dim oSrcAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting = Nothing
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, oSrcAuthSetting)

                ' A V32 collection that is Nothing is skipped, so the V53 collection stays as its
                ' constructor left it.
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            ' When source.Authentication is Nothing, dest.Authentication is never assigned and
            ' keeps the V53 constructor's value.
            Return dest
        End Function

    End Class

End Namespace
