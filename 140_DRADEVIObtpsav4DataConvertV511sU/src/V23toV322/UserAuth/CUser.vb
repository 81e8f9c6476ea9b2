' Converts V2.3 user-authentication user data to V3.22 by going through V4.0. Each method calls
' the matching V23toV40.UserAuth.CUser method with no destination to get the V4.0 form, then
' passes it to the same-named V40toV322.UserAuth.CUser method and returns that result. The class
' covers the user-info collection, single user items, and the auth-user-setting, type-counter and
' size-counter parameters. No state is kept between calls, so they can come in any order.
Imports DRADEVIO.bt.psa.v2 
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth 
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth 
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V23toV322.UserAuth
   ''' <summary>
   ''' Shared-only. Each V4.0 intermediate is local to one call and never returned. ConvertItem
   ''' takes dest ByVal, while the parameter converters take it ByRef and so let a replacement made
   ''' by the second stage reach the caller's variable.
   ''' </summary>
   Public Class CUser

        ' 追加
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            ' V4.0へ
            Dim destList40 As DataObjectV40.Device.UserAuth.CUserInfoCollection = V23toV40.UserAuth.CUser.CreateCollection(sourceList)

            ' V3.22へ
            Return V40toV322.UserAuth.CUser.CreateCollection(destList40)
        End Function

        ''' <summary>
        ''' The whole V2.3 list first becomes a new V4.0 collection through CreateCollection. Only
        ''' the V40toV322 stage writes into destList starting at intStartIndex, and its Integer
        ''' result is returned unchanged.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' V4.0へ
            Dim destList40 As DataObjectV40.Device.UserAuth.CUserInfoCollection = V23toV40.UserAuth.CUser.CreateCollection(sourceList)

            ' V3.22へ
            Return V40toV322.UserAuth.CUser.MoveCollection(destList40, destList, intStartIndex)
        End Function

        ' アイテム単位
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo) As DataObjectV322.Device.UserAuth.CUserInfo
            ' V4.0へ
            Dim obj40 As DataObjectV40.Device.UserAuth.CUserInfo = V23toV40.UserAuth.CUser.ConvertItem(source, Nothing)

            ' V3.22へ
            Return V40toV322.UserAuth.CUser.ConvertItem(obj40, dest)
        End Function

        ' パラメーター
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            ' V4.0へ
            Dim obj40 As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ' V3.22へ
            Return V40toV322.UserAuth.CUser.ConvertAuthUserSetting(obj40, dest)
        End Function


        ' パラメーター
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' V4.0へ
            Dim obj40 As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            ' V3.22へ
            Return V40toV322.UserAuth.CUser.ConvertTypeCounter(obj40, dest)
        End Function

        ' パラメーター
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            ' V4.0へ
            Dim obj40 As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            ' V3.22へ
            Return V40toV322.UserAuth.CUser.ConvertSizeCounter(obj40, dest)
        End Function

   End Class 'CUser
End Namespace 'DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV322.UserAuth
