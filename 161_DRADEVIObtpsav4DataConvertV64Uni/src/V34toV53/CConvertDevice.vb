' Converts device data from the V34 object model to the V53 one. DevicetoV53 copies the device's
' identity fields one to one, and DataDatatoV53 builds new V53 device data whose address and
' authentication parts come from the per-area converters under UnityToUnity.V34toV53. Both methods
' are shared, keep no state and return objects they create themselves.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V34toV53

  ''' <summary>
  ''' Convert correlation class in setting common information.
  ''' </summary>
  ''' <remarks>
  ''' </remarks>
  Public Class CConvertDevice

#Region "<< Device >>"

    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) _
                                       As DataObjectV53.CDevice

      ' A new V53 object is filled field by field, and the six properties below are copied
      ' straight across with no conversion.
      Dim device53 As New DataObjectV53.CDevice

      device53.FWVersion = _Device.FWVersion
      device53.HostAddress = _Device.HostAddress
      device53.MacAddress = _Device.MacAddress
      device53.ModelName = _Device.ModelName
      device53.SysName = _Device.SysName
      device53.SysObjectId = _Device.SysObjectId

      Return device53

    End Function

    Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, _
                                         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                         As DataObjectV53.Device.CDeviceData

      Dim objDeviceData As New DataObjectV53.Device.CDeviceData()

      '-----------------------------------------------------------------------
      ' Covert Address
      '-----------------------------------------------------------------------
      objDeviceData.Address = New DataObjectV53.Device.CAddress()
      ' The V53 Address object is created even when the source has none, so the result always
      ' carries a non-Nothing Address. Its AbbrCollection is filled only when both the source
      ' address and its collection exist.
      If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
        objDeviceData.Address.AbbrCollection = UnityToUnity.V34toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
      End If

      '-----------------------------------------------------------------------
      ' Covert Authentication
      '-----------------------------------------------------------------------
      If Not (source.Authentication Is Nothing) Then

        ' Authentication is built only when the source has one. Otherwise the V53 Authentication
        ' is left as the new CDeviceData set it.
        objDeviceData.Authentication = New DataObjectV53.Device.CAuthentication()

        With objDeviceData.Authentication
          ' Nothing is passed as the destination, so the converter is given no existing object to
          ' fill. oAppOption goes only to the user collection conversion below.
          .AuthSetting = UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, _
                                                                                 Nothing)
        End With

        ' Each collection is converted only when the source has it. When it is absent, the V53
        ' property is not assigned.
        If source.Authentication.UserCollection IsNot Nothing Then
          objDeviceData.Authentication.UserCollection = UnityToUnity.V34toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
        End If

        If source.Authentication.TrackCollection IsNot Nothing Then
          objDeviceData.Authentication.TrackCollection = UnityToUnity.V34toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
        End If

      End If

      Return objDeviceData
    End Function

#End Region

  End Class

End Namespace
