' Converts the V422 device identity and device-data objects into new V421 objects. DeviceToV421
' copies six identity fields directly. DataDataToV421 builds the address and authentication parts,
' passing each source collection to the matching converter under Address or UserAuth and the
' authentication settings to CAuthSetting.ConvertItem. Collections that are Nothing in the source
' are skipped, so they keep whatever the V421 constructors set.
Imports System

Imports KMV4 = DRADEVIO.bt.psa.v4

Namespace V422toV421

    ''' <summary>
    ''' Holds only shared functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert CDevice
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV421.CDevice</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV421(ByVal _Device As KMV4.DataObjectV422.CDevice) As KMV4.DataObjectV421.CDevice

            ' A new V421 device is returned on each call; _Device is read without a Nothing check
            ' and must be non-null.
            Dim convert As New KMV4.DataObjectV421.CDevice

            convert.FWVersion = _Device.FWVersion
            convert.HostAddress = _Device.HostAddress
            convert.MacAddress = _Device.MacAddress
            convert.ModelName = _Device.ModelName
            convert.SysName = _Device.SysName
            convert.SysObjectId = _Device.SysObjectId

            Return convert

        End Function

        ''' <summary>
        ''' Convert _DeviceData
        ''' </summary>
        ''' <param name="_DeviceData">KMV4.DataObjectV422.Device.CDeviceData</param>
        ''' <returns>KMV4.DataObjectV421.Device.CDeviceData</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV421(ByVal _DeviceData As KMV4.DataObjectV422.Device.CDeviceData) As KMV4.DataObjectV421.Device.CDeviceData

            ' The result is always a new object, and the Address element is created
            ' unconditionally, so the output has an Address even when the source has none.
            Dim convertDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData

            '=================================================================
            'Create Address Element
            '=================================================================
            convertDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.CAddress()

            ' When the source Address is Nothing, the output keeps the empty CAddress built above,
            ' and this method assigns none of its collections.
            If _DeviceData.Address IsNot Nothing Then
                'Create Collection Abbr
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    convertDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection( _
                                                                                        _DeviceData.Address.AbbrCollection)
                End If

                'Create Collection GroupAbbr
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    convertDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert( _
                                                                                        _DeviceData.Address.GroupAbbrCollection)
                End If

                'Create Collection ProgramKey
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    convertDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert( _
                                                                                        _DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '=================================================================
            'Create Authentication Element
            '=================================================================
            'Create UserAuth.Authentication Element
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise the output's
                ' Authentication stays as the V421 constructor left it. AuthSetting is converted
                ' without a Nothing check, so the source's AuthSetting must exist. Passing Nothing
                ' as dest makes ConvertItem build a new one.
                convertDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.CAuthentication()

                'Create UserAuth.AuthSetting
                convertDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting _
                                                                                            , Nothing)

                'Create Authentication User Element
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users and tracks are each converted only when their source collection is
                    ' present.
                    convertDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                                                                                        _DeviceData.Authentication.UserCollection)
                End If
                'Create Authentication Track Element
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    convertDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _
                                                                                        _DeviceData.Authentication.TrackCollection)
                End If
            End If


            Return convertDeviceData

        End Function

    End Class

End Namespace
