' Brings V23 CUserInfo data up to V40 in two hops: first through the V23-to-V30 CUser converter,
' then through the V30-to-V40 one. This covers whole collections, single users, CAuthUserSetting
' and the type and size counters. Each call builds its own V30 intermediate and drops it
' afterwards, so there is no shared state and no required call order. The shape mirrors the CTrack
' converter in the same namespace.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V23toV40.UserAuth
    Public Class CUser
        ''' <summary>
        ''' 新しい構成に変換する(利用者)
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            ' The first hop turns the full V23 list into a V30 CUserInfoCollection.
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Dim DataTmp1 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = V30toV40.UserAuth.CUser.CreateCollection(DataTmp0)
            ' The V40 collection returned by the second hop is handed back directly.
            Return DataTmp1
        End Function

        ''' <summary>
        ''' 項目転送
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' A transfer still converts every source user on the first hop through
            ' CreateCollection. Only the V30-to-V40 MoveCollection sees intStartIndex and
            ' destList.
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Dim res As Integer = V30toV40.UserAuth.CUser.MoveCollection(DataTmp0, destList, intStartIndex)
            ' The integer from the second hop is returned unchanged.
            Return res
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(利用者アイテム)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CUser.ConvertItem(DataTmp0, dest)
            ' dest arrives ByVal, so the caller's own variable is not updated and the converted
            ' CUserInfo reaches the caller only as the return value.
            Return dest
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(利用者)
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CUser.ConvertAuthUserSetting(DataTmp0, dest)
            ' The intermediate V30 setting is requested with Nothing as its destination. The
            ' caller's dest is then reassigned through ByRef to the second hop's result, which is
            ' also returned.
            Return dest
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(種類制限)
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CUser.ConvertTypeCounter(DataTmp0, dest)
            ' Type counters follow the same two hops, so after return the caller's dest and the
            ' result are the same object.
            Return dest
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(用紙制限)
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CUser.ConvertSizeCounter(DataTmp0, dest)
            ' Size counters are handled the same way. No call in this class catches exceptions, so
            ' a failure in either hop propagates to the caller.
            Return dest
        End Function


    End Class
End Namespace
