' Converts V50 user account data (user collections, single users, the auth user setting and the
' type and size counters) to V20 through three nested stages, V50toV30, V30toV23 and V23toV20.
' Where a method takes oAppOption, only the V50toV30 stage receives it. Any choice that the option
' drives therefore happens in that first step, and the later stages only see its result. The
' intermediate stages receive Nothing as their destination. MoveCollection builds the intermediate
' V23 collection and leaves only the last step to write into the caller's list.
Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth
    Public Class CUser
        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                    As v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' oAppOption is handed to the V50toV30 CreateCollection call only; the V30toV23 and
            ' V23toV20 stages take the converted collection alone.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
        End Function

        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "sourceList"></param>
        ''' <param name = "destList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The user list passes through CreateCollection twice, first with oAppOption and then
            ' without it. Only then does the V23toV20 stage move the result into destList,
            ' starting at intStartIndex, and its Integer result is returned as is. Because
            ' destList is ByRef, the caller sees any list that this stage assigns.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)
        End Function

        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CUserInfo,
                                           ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo,
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                               As v2.DataObject.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, so if the final stage creates a new object, the caller gets it
            ' only through the return value and not through its own variable.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
        End Function


        ''' <summary>
        '''   Convert the account data information
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' The app option is applied only in the V50toV30 step. The next two steps convert that
            ' result, with the V23toV20 step filling the caller's ByRef dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
        End Function

        ''' <summary>
        '''   Convert the account data information
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Routes through the CUser counter converters at every stage and takes no app option.
            ' It is independent of the CTrack.ConvertTypeCounter chain.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Uses the same order as the type counter: two conversions without a destination, then
            ' the V23toV20 stage writes into the caller's ByRef dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
