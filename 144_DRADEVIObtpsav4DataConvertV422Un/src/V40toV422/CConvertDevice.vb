' Converts V40 device objects into their V422 counterparts by building new V422 instances and
' copying fields across. DeviceToV422 copies the device's identity fields. DataDataToV422 converts
' the data part and hands the address abbreviations, the authentication setting, the users and the
' tracks to the conversion classes in the Address and UserAuth namespaces. Neither method changes
' its source.
Namespace V40toV422

    ''' --------------------------------------------------------------
    ''' <summary>
    '''   Device接続情報 クラスを変換 V40 -> V422
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------
    Public Class CConvertDevice

        ''' --------------------------------------------------------
        ''' <summary>
        '''   接続情報を変換 ( * -> V422 )
        ''' </summary>
        ''' <param name="_Device">ソース</param>
        ''' <returns>変換後のクラス</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------
        Public Shared Function DeviceToV422(ByVal _Device As v4.DataObjectV40.CDevice) As v4.DataObjectV422.CDevice

            DeviceToV422 = Nothing

            ' Six identity fields are copied one to one with no value transformed, and a Nothing
            ' _Device raises NullReferenceException on the first read.
            Dim cvt As New v4.DataObjectV422.CDevice

            cvt.FWVersion = _Device.FWVersion
            cvt.HostAddress = _Device.HostAddress
            cvt.MacAddress = _Device.MacAddress
            cvt.ModelName = _Device.ModelName
            cvt.SysName = _Device.SysName
            cvt.SysObjectId = _Device.SysObjectId

            Return cvt

        End Function

        ''' --------------------------------------------------------
        ''' <summary>
        '''   Deviceのデータ部(CDeviceData)を変換 ( * -> V422 )
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns>変換後のクラス</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------
        Public Shared Function DataDataToV422(ByVal source As v4.DataObjectV40.Device.CDeviceData) As v4.DataObjectV422.Device.CDeviceData

            DataDataToV422 = Nothing

            Dim cvt As New v4.DataObjectV422.Device.CDeviceData

            ' The V422 address part is created before the null checks, so the result always
            ' carries an Address object, left without an abbreviation collection when the source
            ' has no address or no collection.
            cvt.Address = New v4.DataObjectV422.Device.CAddress

            If (source.Address IsNot Nothing) Then
                If (source.Address.AbbrCollection IsNot Nothing) Then

                    cvt.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

                End If
            End If

            ' Without a source Authentication part, cvt.Authentication is left as the new
            ' CDeviceData provides it.
            If (source.Authentication IsNot Nothing) Then

                cvt.Authentication = New v4.DataObjectV422.Device.CAuthentication

                ' Passing Nothing as the destination makes CAuthSetting.ConvertItem create a new
                ' V422 setting object and return it.
                cvt.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If (source.Authentication.UserCollection IsNot Nothing) Then

                    cvt.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)

                End If

                If (source.Authentication.TrackCollection IsNot Nothing) Then

                    cvt.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If

            End If

            Return cvt

        End Function

    End Class

End Namespace
