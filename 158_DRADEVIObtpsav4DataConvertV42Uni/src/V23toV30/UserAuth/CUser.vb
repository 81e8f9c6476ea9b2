' Converts authenticated-user data from the V23 object model to the V30 model by passing each
' call, with the same arguments, to the same-named method of
' V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. The class keeps no state, so its methods
' can be called in any order. User collections go through CreateCollection or MoveCollection,
' single user records through ConvertItem, and the nested user setting and counter parameters
' through their own converters.
Imports V2 = DRADEVIO.bt.psa.v2
Imports V3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
''' <summary>
''' V23#CUserInfoからV30#CUserInfoへの変換
''' </summary>
Public Class CUser

    ''' <summary>
    ''' V23#CUserInfoCollection→V30#CUserInfoCollection変換処理。
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection) _
        As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' The returned collection is exactly what the V30 converter builds; nothing is filtered or
        ' validated here.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' V23#CUserInfoCollection→V30#CUserInfoCollectionへのList追加・変換処理
    ''' </summary>
    ''' <returns>コレクションに追加した件数</returns>
    Public Shared Function MoveCollection( _
        ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

        ' The function-name assignment returns the count reported by the V30 converter of items
        ' appended to destList from intStartIndex on; neither the index nor the list is checked
        ' here.
        MoveCollection = _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection( _
                    sourceList, _
                    destList, _
                    intStartIndex)

    End Function

    ''' <summary>
    ''' V23#CUserInfo→V30#CUserInfo変換処理。
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.CUserInfo, _
        ByVal dest As V3.DataObjectV30.Device.UserAuth.CUserInfo) As V3.DataObjectV30.Device.UserAuth.CUserInfo

        ' dest is ByVal here, unlike the setting and counter converters, so a replacement object
        ' created downstream is visible to the caller only through the return value.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' V23#CAuthUserSetting→V30#CAuthUserSetting変換処理。
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is passed on by reference, so the caller's variable is exposed to whatever the V30
        ' method does with it, besides the returned object.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

    ''' <summary>
    ''' V23#CTypeCounter→V30#CTypeCounter変換処理。
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' Same forwarding pattern as ConvertAuthUserSetting, aimed at the user-side counter
        ' converter.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

    ''' <summary>
    ''' V23#CSizeCounter→V30#CSizeCounter変換処理。
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' Same forwarding pattern; empty or null input is left to the V30 method.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
