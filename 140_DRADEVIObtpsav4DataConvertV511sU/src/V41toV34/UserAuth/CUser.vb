' Converts V41 user records to V34 form: whole user collections, single users, and the
' authentication user setting, type counter and size counter parts. Every method forwards its
' arguments to the same-named method of DataConvertV41.UnityToUnity.V41toV34.UserAuth.CUser, which
' holds all mapping and null handling. CreateCollection returns a collection without needing a
' destination. MoveCollection takes an existing destList by reference plus a start index and
' returns an Integer.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V41toV34.UserAuth
Public Class CUser

#Region "PSA-->ROM"

    '・コレクション系生成用
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV34.Device.UserAuth.CUserInfoCollection
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    '・コレクション系変換用
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Neither destList nor intStartIndex is touched here; the Integer the callee returns is
        ' passed back as is.
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    '・アイテム系変換用
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo) As DataObjectV34.Device.UserAuth.CUserInfo
        ' Because dest is ByVal, the caller's variable is never rebound; use the returned
        ' CUserInfo.
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function

#End Region

End Class
End Namespace
