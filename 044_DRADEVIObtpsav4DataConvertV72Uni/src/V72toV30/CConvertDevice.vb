' Builds V30 device objects from V72 ones. DeviceToV30 copies a device's six identity fields, and
' DataDataToV30 assembles the address book and authentication data by handing each collection to
' its V72-to-V30 converter. Authentication settings go through CAuthSetting.ConvertItem with a
' Nothing destination, so a new V30 setting is created there. The user option
' BulkFunctionConvertUserSelect decides how a "UserSelect" track type is resolved.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V72toV30
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies each field unchanged. _Device must not be Nothing, because the first member read
        ''' through the With block would then throw.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV72.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            With _Device
                ret.FWVersion = .FWVersion
                ret.HostAddress = .HostAddress
                ret.MacAddress = .MacAddress
                ret.ModelName = .ModelName
                ret.SysName = .SysName
                ret.SysObjectId = .SysObjectId
            End With
            Return ret
        End Function

        ''' <summary>
        ''' rtn.Address is always created, even when the source has no Address. rtn.Authentication
        ''' is only set when the source has one. Any exception in a step is passed on to the caller.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            Dim rtn As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Try
                rtn.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    ' Each address collection is converted only when it is present, so a missing
                    ' source collection leaves that V30 property unset by this method.
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        rtn.Address.AbbrCollection = DataConvertV72.UnityToUnity.V72toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        rtn.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V72toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        rtn.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V72toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
                If _DeviceData.Authentication IsNot Nothing Then
                    rtn.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication
                    ' The option is read only here, when authentication exists. Its value becomes
                    ' IsNeedTrack, so True turns a source track type of "UserSelect" into
                    ' "OnWithUserAuthentication" and False turns it into "None".
                    Dim bConvert As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    With rtn.Authentication
                        ' Nothing is passed as the ByRef destination, so ConvertItem creates a
                        ' fresh V30 setting. The source AuthSetting is read without a null check
                        ' and must be present.
                        .AuthSetting = DataConvertV72.UnityToUnity.V72toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvert)

                        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                            ' The whole _AppOption is passed on to the user converter, while the
                            ' track converter takes only the collection.
                            .UserCollection = DataConvertV72.UnityToUnity.V72toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                        End If
                        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                            .TrackCollection = DataConvertV72.UnityToUnity.V72toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                        End If
                    End With
                End If
                Return rtn
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
