' Converts V41 user information into the DataObjectV23 user-auth types by passing each call, with
' its arguments unchanged, to UnityToUnity.V41toV23.UserAuth.CUser and returning what it gives
' back. The class is stateless, so the collection, single-user, setting and counter methods can be
' used independently and in any order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Namespace V41toV23.UserAuth

    ''' <summary>
    ''' クラス名:CUser
    ''' 内容:CUser変換クラス 
    ''' 備考:【V68040】
    ''' </summary>
    Public Class CUser
        Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            ' The full DRADEVIO path is needed because a shorter V41toV23.UserAuth.CUser would
            ' bind to this wrapper class and call itself.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and intStartIndex is passed as given, and no index range is
            ' checked in this wrapper.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            ' dest is ByVal, so only the returned CUserInfo carries the result back, and the
            ' caller's variable stays as it was.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
            ' ByRef dest is used here and in both counter methods, unlike ConvertItem.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
