' Converts v4 (V50) user records, user collections and user parameters to the v2 (V20) model
' through the chain V50toV30, V30toV23, V23toV20. The CAppOption argument goes only to the first
' stage, V50toV30, so any option-dependent handling happens in the V50-to-V30 step. The later
' stages see only objects that are already converted. Every intermediate destination is Nothing,
' and the caller's dest is passed only to the final stage.
Namespace V50toV20.UserAuth
    Public Class CUser

#Region "Property"

        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Return (v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                V30toV23.UserAuth.CUser.CreateCollection( _
                 V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))))

        End Function

        ''' <summary>
        ''' Builds the same intermediate V23 collection as CreateCollection, but hands it to
        ''' V23toV20 MoveCollection, which fills destList from intStartIndex and supplies the
        ''' Integer returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                V30toV23.UserAuth.CUser.CreateCollection( _
                V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal, so only the returned object carries the result reliably; a replacement
        ''' assigned by the last stage would not reach the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                V30toV23.UserAuth.CUser.ConvertItem( _
                V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
        End Function

        ''' <summary>
        ''' The ByRef dest is forwarded only to the V23toV20 call; the first two stages receive
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
        End Function

        ''' <summary>
        ''' The counter converters take no CAppOption, so no option is passed to any of their three
        ''' stages.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                 ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

#End Region
    End Class
End Namespace
