' Converts V2.3 user-authentication user data into the V3.0 types: user-info collections, single
' user items, and their auth-user-setting, type-counter and size-counter parameters. Each method
' forwards its arguments untouched to the same-named method of
' DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser and returns its result, so all mapping rules
' live there. No state is kept and calls may come in any order.
Imports DRADEVIO.bt.psa.v2 
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Shared-only and without fields, so callers use it without creating an instance.
    ''' </summary>
    Public Class CUser
        ' 追加
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex go straight to the delegate. Because destList is ByRef, a
        ''' collection the delegate substitutes becomes the caller's collection.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ' アイテム単位
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            ' dest is ByVal, so only the return value shows an object the delegate creates in its
            ' place.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ' パラメーター
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
            ' The parameter converters take dest ByRef, unlike ConvertItem, so a replacement by
            ' the delegate does reach the caller here.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function


        ' パラメーター
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ' パラメーター
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class 'CUser
End Namespace 'DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth
