' Converts a V5.21 device description into the V5.3 model. DeviceToV53 handles the identifying
' fields. DataDataToV53 handles the address book and authentication data, handing each collection
' to its converter under UnityToUnity.V521toV53 and forwarding the monochrome flag to the user and
' track converters. Neither method depends on the other, so they can be called in either order.
Imports DataObjectV23 = DRADEVIO.bt.psa.v4.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v4.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v4.DataObjectV31
Imports DataObjectV32 = DRADEVIO.bt.psa.v4.DataObjectV32
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DataObjectV52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObjectV55 = DRADEVIO.bt.psa.v4.DataObjectV55


Namespace V521toV53

	''' <summary>
	''' データクラスConvert
	''' </summary>
	''' <remarks>
	''' データクラスのConvert系メソッドをもつ
	''' </remarks>
	Public Class CConvertDevice

        ''' <summary>
        ''' A new object receives six identity fields. Any other V5.3 properties are left as
        ''' constructed.
        ''' </summary>
        Public Shared Function DeviceToV53(ByVal _Device As DataObjectV521.CDevice) As DataObjectV53.CDevice
            Dim result As New DataObjectV53.CDevice()
            result.FWVersion = _Device.FWVersion
            result.HostAddress = _Device.HostAddress
            result.MacAddress = _Device.MacAddress
            result.ModelName = _Device.ModelName
            result.SysName = _Device.SysName
            result.SysObjectId = _Device.SysObjectId

            Return result
        End Function

		''' <summary>
		''' The result always carries an Address object, even when the source has none, whereas
		''' Authentication remains Nothing without a source section. Each collection that is Nothing
		''' in the source is skipped, leaving the V5.3 default.
		''' </summary>
		Public Shared Function DataDataToV53(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
			Dim result As New DataObjectV53.Device.CDeviceData()

			'Address

			result.Address = New DataObjectV53.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    result.Address.AbbrCollection = UnityToUnity.V521toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    result.Address.GroupAbbrCollection = UnityToUnity.V521toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    result.Address.ProgramKeyCollection = UnityToUnity.V521toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                result.Authentication = New DataObjectV53.Device.CAuthentication

                ' With Nothing as the destination, ConvertItem allocates and returns a new V5.3
                ' setting. AuthSetting is not null-checked, so it must be present whenever
                ' Authentication is.
                result.Authentication.AuthSetting = UnityToUnity.V521toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The application options go only to the user converter, while IsMonochrome
                    ' goes to both the user and track converters.
                    result.Authentication.UserCollection = UnityToUnity.V521toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)

                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    result.Authentication.TrackCollection = UnityToUnity.V521toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

                End If

            End If

			Return result
		End Function

	End Class
End Namespace
