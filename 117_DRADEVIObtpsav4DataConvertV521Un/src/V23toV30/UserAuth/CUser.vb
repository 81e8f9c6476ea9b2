' Exposes the V23 to V30 user converters under this assembly's namespace. It covers user
' collections, single users, authentication user settings, and type and size counters. Each method
' forwards its arguments unchanged to the same-named method of the v3 library's
' V23toV30.UserAuth.CUser. That is the same target the V20 to V521 CUser calls directly, so both
' paths share one conversion behaviour.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
#Region " CUser "

    ''' <summary>
    ''' CUerクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>
        ''' 指定されたCUserInfoCollectionオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCUserInfoCollectionオブジェクトのコピーを作成します</remarks>
        Public Shared Function CreateCollection _
                            (ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                             ) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Returns the library-built V30 collection without inspecting or copying it.
            CreateCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        End Function
        ''' <summary>
        ''' 指定されたCUserInfoCollectionを別のオブジェクトに移動する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCUserInfoCollectionを別のオブジェクトに移動する</remarks>
        Public Shared Function MoveCollection _
                            (ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection,
                             ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection,
                             ByVal intStartIndex As Integer _
                             ) As Integer
            ' destList is received ByRef and passed on; the integer result is the library's value,
            ' unchanged.
            MoveCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 指定されたCUserInfoオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCUserInfoオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo,
                             ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo _
                             ) As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' dest is taken ByVal, so a replaced reference inside the callee is not visible to the
            ' caller; use the returned user.
            ConvertItem = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCAuthUserSettingオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCAuthUserSettingオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertAuthUserSetting _
                            (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting,
                             ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                             ) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Unlike the V20 to V521 path, no FunctionLimit flags are adjusted here; the setting
            ' is returned exactly as the library converted it.
            ConvertAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCTypeCounterオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCTypeCounterオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertTypeCounter _
        (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
         ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type-counter conversion is a direct delegation, with the caller's ByRef dest
            ' forwarded.
            ConvertTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCSizeCounterオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCSizeCounterオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertSizeCounter _
        (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
         ) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size-counter conversion is a direct delegation, with the caller's ByRef dest
            ' forwarded.
            ConvertSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class

#End Region

End Namespace
