' Converts V53 user data to V20 by chaining the V53-to-V30, V30-to-V23 and V23-to-V20 converters.
' This covers user-info collections, single users, authentication user settings, and type and size
' counters. Where a method takes oAppOption, only the first hop is given it; later hops receive
' just the data object. Intermediate hops are handed Nothing as their destination. So the caller's
' dest, where there is one, is touched only by the final step, whose return value each method
' returns.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V53toV20.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Khoi tao CUserInfoCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection
            ' oAppOption travels with sourceList into the V53-to-V30 step. The V23 collection that
            ' results is then turned into a new V20 collection.
            Dim list23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(list23)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu CUserInfoCollection nay sang CUserInfoCollection khac
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' A full V23 collection is built first. The V23-to-V20 MoveCollection then places
            ' entries into destList from intStartIndex, and its Integer result is returned
            ' unchanged.
            Dim list23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(list23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu 1 User nay sang 1 User khac
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfo
            ' As in CTrack.ConvertItem, dest is ByVal here. Take the result from the return value
            ' rather than from the caller's variable.
            Dim dest23 As DataObjectV23.Device.UserAuth.CUserInfo = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(dest23, dest)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu user auth setting nay sang trang thai user auth setting khac
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' The V30 and V23 intermediates are local and are dropped after the call. Only dest,
            ' passed ByRef, is shared with the final step.
            Dim s As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(s, Nothing, oAppOption)
            Dim v23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23, dest)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu source sang dest, so phan tu tuong ung voi so phan tu cua source
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Unlike the other methods here, the counter conversions take no oAppOption. They
            ' mirror CTrack's counter methods but route through CUser's converters.
            Dim s As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(s, Nothing)
            Dim v23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v30, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v23, dest)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu source sang dest, so phan tu tuong ung voi so phan tu cua source
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Uses the same chain as ConvertTypeCounter, applied to size counters.
            Dim s As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(s, Nothing)
            Dim v23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v30, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v23, dest)
        End Function

    End Class
End Namespace
