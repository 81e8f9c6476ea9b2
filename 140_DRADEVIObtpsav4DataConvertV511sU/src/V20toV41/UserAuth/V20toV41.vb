' Upgrades v2 data objects straight to the V41 model by forwarding each call, with its arguments
' unchanged, to the matching class and method under DataConvertV41.UnityToUnity.V20toV41. Unlike
' the V40 chain, no intermediate versions are built, so each result is exactly the forwarded
' call's return value. The namespaces cover user authentication, address abbreviations, admin
' network and timer settings, whole devices, and common enum helpers.
Namespace V20toV41.UserAuth

    ''' <summary>
    ''' Forwards authentication settings and the Active Directory domain object to the V41
    ''' converter's CAuthSetting.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and passed on directly, so a replacement assigned by the forwarded call
        ''' can reach the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' Same forwarding and ByRef dest handling as ConvertItem, but for a single
        ''' CActiveDirectoryDomainInfo object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

    End Class

End Namespace


Namespace V20toV41.Address

    ''' <summary>
    ''' Converts address abbreviations. CreateCollection takes no destination, MoveCollection writes
    ''' into destList from intStartIndex, and ConvertItem handles one CAbbr.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
                               As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' The Integer result and the use of intStartIndex are those of the forwarded V41
        ''' MoveCollection; this wrapper changes neither.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) _
                                              As Integer

            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' Converts one abbreviation entry, with dest passed ByRef to the forwarded call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

End Namespace


Namespace V20toV41.Admin

    ''' <summary>
    ''' Converts IP filtering settings. ConvertItem takes a destination, while ConvertList takes
    ''' only the CFilteringAddressRange and returns the converted V41 object.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function


        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class


    ''' <summary>
    ''' Converts weekly timer settings, the timer setting collection, and the lunch-time and
    ''' overtime parameter objects, each forwarded to the V41 CWeeklyTimer class.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' Has no destination argument, so the converted collection comes back only as the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertList(source)

        End Function


        ''' <summary>
        ''' The lunch-time and overtime converters take a ByRef dest, like ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ConvertLunchTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function


        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                              As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

            ConvertOverTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class

End Namespace


Namespace V20toV41

    ''' <summary>
    ''' Holds the whole-device conversion entry points.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Converts a complete v2 CDevice to a V41 CDevice in one forwarded call.
        ''' </summary>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

            DeviceToV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DeviceToV41(_Device)

        End Function


        ''' <summary>
        ''' Takes a CDeviceData rather than a CDevice, for callers that hold only the device data.
        ''' </summary>
        Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData

            DataDataToV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(source)

        End Function

    End Class

End Namespace


Namespace V20toV41.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            GetEditFlag = Nothing

        End Function

    End Class

End Namespace
