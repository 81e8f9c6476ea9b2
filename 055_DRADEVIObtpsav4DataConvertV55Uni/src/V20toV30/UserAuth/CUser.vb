' Converts user records and their per-user settings and counters from the 2.0 data objects to 3.0.
' It runs the 2.0-to-2.3 converter and feeds the result into the 2.3-to-3.0 converter. Collections
' can be created anew or moved into an existing 3.0 list at a start index. Single items, the auth
' user setting and the type and size counters are converted one at a time. No state is shared
' between the methods.
Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DeviceV202 = DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V20toV30.UserAuth
    Public Class CUser

#Region "20->23->30"

        ''' <summary>
        ''' Converts the whole 2.0 user list to a 2.3 collection first, then builds the 3.0
        ''' collection from that intermediate list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim _listV22 As DeviceV202.UserAuth.CUserInfoCollection
            _listV22 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return V23toV30.UserAuth.CUser.CreateCollection(_listV22)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim _listV22 As DeviceV202.UserAuth.CUserInfoCollection
            ' Only CreateCollection is used on the 2.3 side, giving a temporary full collection.
            ' Placing users into destList starting at intStartIndex, and the returned integer, are
            ' left to the 2.3-to-3.0 MoveCollection.
            _listV22 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return V23toV30.UserAuth.CUser.MoveCollection(_listV22, destList, intStartIndex)
        End Function
#End Region


        ''' <summary>
        ''' dest is ByVal, so a replacement object from the 3.0 converter reaches the caller only as
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DeviceV30.UserAuth.CUserInfo) As DeviceV30.UserAuth.CUserInfo
            Dim _objSource As DeviceV202.UserAuth.CUserInfo
            ' source already has the 2.0 type, so it is passed without a cast; the 2.3 step gets
            ' Nothing and creates its own destination.
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return V23toV30.UserAuth.CUser.ConvertItem(_objSource, dest)
        End Function

        ''' <summary>
        ''' ConvertAuthUserSetting
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DeviceV30.UserAuth.Parameter.CAuthUserSetting) As DeviceV30.UserAuth.Parameter.CAuthUserSetting
            Dim _objSource As DeviceV202.UserAuth.Parameter.CAuthUserSetting
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(DirectCast(source, DeviceV20.UserAuth.Parameter.CAuthUserSetting), Nothing)
            Return V23toV30.UserAuth.CUser.ConvertAuthUserSetting(_objSource, dest)
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DeviceV30.UserAuth.Parameter.CTypeCounter) As DeviceV30.UserAuth.Parameter.CTypeCounter
            ' These counter methods call the CUser converters of both version pairs, not the
            ' CTrack ones, even for the same counter types.
            Dim _objSource As DeviceV202.UserAuth.Parameter.CTypeCounter
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(DirectCast(source, DeviceV20.UserAuth.Parameter.CTypeCounter), Nothing)
            Return V23toV30.UserAuth.CUser.ConvertTypeCounter(_objSource, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DeviceV30.UserAuth.Parameter.CSizeCounter) As DeviceV30.UserAuth.Parameter.CSizeCounter
            Dim _objSource As DeviceV202.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the same two-hop pattern; only the final call receives
            ' dest.
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(DirectCast(source, DeviceV20.UserAuth.Parameter.CSizeCounter), Nothing)
            Return V23toV30.UserAuth.CUser.ConvertSizeCounter(_objSource, dest)
        End Function


    End Class

End Namespace
