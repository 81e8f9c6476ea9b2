' Converts user records and their authentication settings from V50 to V20 through three chained
' converters: V50 to V30, V30 to V23, then V23 to V20. The application options take part only in
' the first stage, the only one that receives oAppOption. The later stages work from its output
' alone. Methods that take a destination give Nothing to the intermediate stages and pass the
' caller's object only to the last.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth

    Public Class CUser

#Region "Common"

        Public Shared Function CreateCollection(ByVal sourceList As V4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) _
                                                As V2.DataObject.Device.UserAuth.CUserInfoCollection

            ' oAppOption is consumed by the V50-to-V30 step. The two later CreateCollection calls
            ' each build from the previous stage's collection.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                 UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))

        End Function

        Public Shared Function MoveCollection( _
              ByVal sourceList As V4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As V2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            ' The source list is first converted whole to a V23 collection. Only then does the
            ' V23-to-V20 MoveCollection receive destList and intStartIndex, and its Integer result
            ' is passed back unchanged.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
             UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), _
             destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As V2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As V2.DataObject.Device.UserAuth.CUserInfo

            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                 UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)

        End Function

        ''' <summary>
        ''' This is the same chain for a single user's authentication setting; as in ConvertItem,
        ''' oAppOption goes to the V50-to-V30 step alone.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                              ByRef dest As V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' No application options take part here, because none of the three counter stages is
            ' given oAppOption.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                 UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                 UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

#End Region

    End Class

End Namespace
