' Converts a V40 device and its data to V53 objects. DevicetoV53 copies the identifying fields.
' DataDatatoV53 builds the address book and authentication parts by passing each collection to its
' converter in the Address and UserAuth namespaces.
Namespace V40toV53
''' <summary>
''' <para>Class name     : CConvertDevice</para>
''' <para>Class abstract : Class have function to convert data from V40 to V53</para>
''' <para>Create date    : 2016/02/24</para>
''' </summary>
Public Class CConvertDevice

#Region "Move Device 40 to Device 53"
    ''' <summary>
    ''' DevicetoV53 function
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV40.CDevice) As DataObjectV53.CDevice
        ' Only these six identity fields are copied; every other V53 member keeps the value the
        ' new object starts with.
        Dim sOutput As New DataObjectV53.CDevice

        sOutput.FWVersion = _Device.FWVersion
        sOutput.HostAddress = _Device.HostAddress
        sOutput.MacAddress = _Device.MacAddress
        sOutput.ModelName = _Device.ModelName
        sOutput.SysName = _Device.SysName
        sOutput.SysObjectId = _Device.SysObjectId

        Return sOutput
    End Function
    ''' <summary>
    ''' DataDatatoV53 function
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV53(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData

        Dim sOutput As New DataObjectV53.Device.CDeviceData

        ' Address is created even when the V40 data has none, so the result always carries an
        ' address object. Its abbreviation collection is set only when the source has one.
        sOutput.Address = New DataObjectV53.Device.CAddress
        If Not (source.Address Is Nothing) Then
            If Not (source.Address.AbbrCollection Is Nothing) Then
                sOutput.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        If Not (source.Authentication Is Nothing) Then

            ' Authentication, by contrast, stays unset when the source has none.
            sOutput.Authentication = New DataObjectV53.Device.CAuthentication
            With sOutput.Authentication

                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not (source.Authentication.UserCollection Is Nothing) Then
                    ' oAppOption is forwarded only to the user conversion.
                    sOutput.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ' Missing user or track collections are left unset rather than replaced with empty
                ' ones.
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    sOutput.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End With
        End If

        Return sOutput
    End Function

#End Region

End Class

End Namespace
